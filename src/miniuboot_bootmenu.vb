' Designer-generated partial form class that declares its controls as fields in parallel numbered
' groups, plus one string field. The constructor runs InitializeComponent, and Dispose releases
' the components container before handing off to the base Form. Most groups hold ten controls
' numbered 0 to 9, but the ComboBoxmedium group runs only from 1 to 9.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class miniuboot_bootmenu
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields attach to whatever control the
    ''' field currently holds.
    ''' </summary>
    Friend WithEvents Label4 As Label
    ''' <summary>
    ''' Declared 1 through 9 and then 0, so the field order does not match the index order.
    ''' </summary>
    Friend WithEvents rootdelay1 As ComboBox
    Friend WithEvents rootdelay2 As ComboBox
    Friend WithEvents rootdelay3 As ComboBox
    Friend WithEvents rootdelay4 As ComboBox
    Friend WithEvents rootdelay5 As ComboBox
    Friend WithEvents rootdelay6 As ComboBox
    Friend WithEvents rootdelay7 As ComboBox
    Friend WithEvents rootdelay8 As ComboBox
    Friend WithEvents rootdelay9 As ComboBox
    Friend WithEvents rootdelay0 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents nazwa_partycji0 As TextBox
    Friend WithEvents nazwa_partycji1 As TextBox
    Friend WithEvents nazwa_partycji2 As TextBox
    Friend WithEvents nazwa_partycji3 As TextBox
    Friend WithEvents nazwa_partycji4 As TextBox
    Friend WithEvents nazwa_partycji5 As TextBox
    Friend WithEvents nazwa_partycji6 As TextBox
    Friend WithEvents nazwa_partycji7 As TextBox
    Friend WithEvents nazwa_partycji8 As TextBox
    Friend WithEvents nazwa_partycji9 As TextBox
    Friend WithEvents Buttonwarning0 As Button
    Friend WithEvents Buttonwarning1 As Button
    Friend WithEvents Buttonwarning2 As Button
    Friend WithEvents Buttonwarning3 As Button
    Friend WithEvents Buttonwarning4 As Button
    Friend WithEvents Buttonwarning5 As Button
    Friend WithEvents Buttonwarning6 As Button
    Friend WithEvents Buttonwarning7 As Button
    Friend WithEvents Buttonwarning8 As Button
    Friend WithEvents Buttonwarning9 As Button
    Friend WithEvents Label7 As Label
    ''' <summary>
    ''' Only nine fields, 1 to 9; there is no ComboBoxmedium0 to match the ten-member groups.
    ''' </summary>
    Friend WithEvents ComboBoxmedium1 As ComboBox
    Friend WithEvents ComboBoxmedium2 As ComboBox
    Friend WithEvents ComboBoxmedium3 As ComboBox
    Friend WithEvents ComboBoxmedium4 As ComboBox
    Friend WithEvents ComboBoxmedium5 As ComboBox
    Friend WithEvents ComboBoxmedium6 As ComboBox
    Friend WithEvents ComboBoxmedium7 As ComboBox
    Friend WithEvents ComboBoxmedium8 As ComboBox
    Friend WithEvents ComboBoxmedium9 As ComboBox

    ''' <summary>
    ''' A class-level Dim is Private, so each form instance holds its own value, which starts as
    ''' Nothing.
    ''' </summary>
    Dim printenv As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing components throws.
        Try
            ' Only an explicit Dispose call passes True, so a finalizer call leaves managed
            ' components alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
