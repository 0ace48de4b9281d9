' Partial form class that declares the form's panels, labels, buttons, spread grid, progress bar
' and check boxes as WithEvents fields so event handlers can attach to them, plus a public notAuto
' flag. The constructor calls InitializeComponent to create them, and Dispose releases the
' component container before disposing the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVersionConversion
    Inherits DevComponents.DotNetBar.OfficeForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlBottom As DevComponents.DotNetBar.PanelEx
    Friend WithEvents pnlCenter As DevComponents.DotNetBar.PanelEx
    Friend WithEvents lblTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmdExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents sprConvList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprConvList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmdConv As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblConvInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpInfo As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents Bar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lblInfo As DevComponents.DotNetBar.LabelX
    Friend WithEvents Lbl As DevComponents.DotNetBar.LabelX
    Friend WithEvents chkBigup As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chkName As DevComponents.DotNetBar.Controls.CheckBoxX

    Public notAuto As Boolean

    ''' <summary>
    ''' WithEvents fields stay Nothing until InitializeComponent assigns them, so it must run before
    ''' any control is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even when disposing the container
        ' throws.
        Try
            ' Components are freed only on an explicit Dispose call, not from the finalizer, and
            ' only if a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
