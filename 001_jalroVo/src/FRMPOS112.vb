Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FRMPOS112
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents btnTable178 As System.Windows.Forms.Button
    ''' <summary>
    ''' Each table button is declared WithEvents, so any method with a Handles clause on one of
    ''' these fields stays wired to whichever Button is currently assigned to it. The declaration
    ''' order doesn't follow the numbers in the names, and it has no effect.
    ''' </summary>
    Friend WithEvents btnTable160 As System.Windows.Forms.Button
    Friend WithEvents btnTable174 As System.Windows.Forms.Button
    Friend WithEvents btnTable173 As System.Windows.Forms.Button
    Friend WithEvents btnTable177 As System.Windows.Forms.Button
    Friend WithEvents btnTable172 As System.Windows.Forms.Button
    Friend WithEvents btnTable161 As System.Windows.Forms.Button
    Friend WithEvents btnTable176 As System.Windows.Forms.Button
    Friend WithEvents btnTable162 As System.Windows.Forms.Button
    Friend WithEvents btnTable175 As System.Windows.Forms.Button
    Friend WithEvents btnTable163 As System.Windows.Forms.Button
    Friend WithEvents btnTable164 As System.Windows.Forms.Button
    Friend WithEvents btnTable165 As System.Windows.Forms.Button
    Friend WithEvents btnTable166 As System.Windows.Forms.Button
    Friend WithEvents btnTable171 As System.Windows.Forms.Button
    Friend WithEvents btnTable167 As System.Windows.Forms.Button
    Friend WithEvents btnTable170 As System.Windows.Forms.Button
    Friend WithEvents btnTable168 As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning a new Button to one of these fields moves its Handles-bound events to that new
    ''' instance.
    ''' </summary>
    Friend WithEvents btnTable169 As System.Windows.Forms.Button

    ''' <summary>
    ''' A Dim at class level makes this flag Private to the form, and it starts as False in each new
    ''' FRMPOS112 until code sets it.
    ''' </summary>
    Dim bAccountSale As Boolean

End Class
