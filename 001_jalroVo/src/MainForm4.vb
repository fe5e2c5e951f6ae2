Partial Public NotInheritable Class MainForm4
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Private _button01 As Button
    Private _button02 As Button
    Private _button03 As Button
    Private _button04 As Button
    Private _button05 As Button
    Private _button06 As Button
    Private _button07 As Button
    Private _button08 As Button
    Private _button09 As Button
    Private _button10 As Button
    Private _button11 As Button
    Private _button12 As Button
    Private _button13 As Button
    Private _button14 As Button
    Private _button15 As Button
    Private _button16 As Button
    Private _inputBox1 As TextBox
    Private _inputBox2 As TextBox
    Private _button17 As Button
    Private _label01 As Label
    Private _inputBox3 As TextBox
    Private _button18 As Button
    Private _inputBox4 As TextBox
    Private _button19 As Button
    Private _button20 As Button
    Private _label02 As Label
    Private _inputBox5 As TextBox
    Private _label03 As Label
    Private _label04 As Label
    Private _label05 As Label
    Private _label06 As Label
    Private _label07 As Label
    Private _label08 As Label
    Private _inputBox6 As TextBox
    Private _button21 As Button
    Private _button22 As Button
    Private _button23 As Button
    Private _inputBox7 As TextBox
    Private _inputBox8 As TextBox
    Private _button24 As Button
    Private _inputBox9 As TextBox
    Private _inputBox10 As TextBox
    Private _button25 As Button
    Private _button26 As Button

    Public ExitPending As Boolean
    Public Initialized As Boolean
    Public ForceRefresh As Boolean

    Private _activeBox As TextBox
    Private _firstValue As Double
    Private _lastAmount As Double
    Private _extraAmount As Double
    Private _operationCode As Integer
    ''' <summary>
    ''' This starts as Nothing rather than an empty string until a status is assigned.
    ''' </summary>
    Private _lastStatus As String
    Private _hasValidEntry As Boolean

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so no code may touch them
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose. On the finalizer path,
        ' disposing is False and they may already be collected. The Nothing check covers a
        ' container that was never created.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and child controls are still
        ' released.
        MyBase.Dispose(disposing)
    End Sub
End Class
