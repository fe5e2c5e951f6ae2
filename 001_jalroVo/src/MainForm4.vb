' Declares the controls and state fields that a Windows Forms window holds, and ties its lifetime
' together: the constructor builds the controls through InitializeComponent, and Dispose releases
' the shared component container before handing off to the base form, which frees the window
' itself.
Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events, and assigning a
    ''' new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Button01 As Button
    Friend WithEvents Button02 As Button
    Friend WithEvents Button03 As Button
    Friend WithEvents Button04 As Button
    Friend WithEvents Button05 As Button
    Friend WithEvents Button06 As Button
    Friend WithEvents Button07 As Button
    Friend WithEvents Button08 As Button
    Friend WithEvents Button09 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents TextBox01 As TextBox
    Friend WithEvents TextBox02 As TextBox
    Friend WithEvents Button17 As Button
    Friend WithEvents Label01 As Label
    Friend WithEvents TextBox03 As TextBox
    Friend WithEvents Button18 As Button
    Friend WithEvents TextBox04 As TextBox
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Label02 As Label
    Friend WithEvents TextBox05 As TextBox
    Friend WithEvents Label03 As Label
    Friend WithEvents Label04 As Label
    Friend WithEvents Label05 As Label
    Friend WithEvents Label06 As Label
    Friend WithEvents Label07 As Label
    Friend WithEvents Label08 As Label
    Friend WithEvents TextBox06 As TextBox
    Friend WithEvents Button21 As Button
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents TextBox07 As TextBox
    Friend WithEvents TextBox08 As TextBox
    Friend WithEvents Button24 As Button
    Friend WithEvents TextBox09 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Button25 As Button
    Friend WithEvents Button26 As Button

    Public ExitPending As Boolean
    Public Initialized As Boolean
    Public ForceRefresh As Boolean

    Private _activeBox As TextBox
    Private _firstValue As Double
    Private _lastAmount As Double
    Private _extraAmount As Double
    Private _operationCode As Integer
    Private _lastStatus As String
    Private _hasValidEntry As Boolean
    ''' <summary>
    ''' "##0" prints whole numbers without grouping, so 1234567 gives "1234567", while "#,##0"
    ''' inserts the culture's group separator, giving "1,234,567" under en-US.
    ''' </summary>
    Private Const FormatNumberInInteger As String = "##0", FormatNumberInThousandSeparator As String = "#,##0"
    Private ReadOnly Property FontName As String
        Get
            ' Reads the form's current Font on each call, so it reflects any later font change.
            Return Font.Name
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True, meaning Dispose was called from
        ' code rather than the finalizer, and only if it was ever created.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs on every path so the form's own resources are released.
        MyBase.Dispose(disposing)
    End Sub
End Class
