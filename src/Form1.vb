' Declares the controls of a Windows Forms window as fields: combo boxes, text boxes, labels,
' buttons, two radio buttons and a timer. Each is a Friend WithEvents field, so code in the same
' assembly can reach it, and a method of this class can take its events through a Handles clause.
' The iTextSharp imports let the class name that library's PDF types without qualification.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field holds Nothing until an instance is assigned to it. Assigning a new instance to a
    ''' WithEvents field moves any Handles-bound handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Label8 As Label
    ''' <summary>
    ''' The Timer raises Tick only while it is enabled.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents Label12 As Label
    ''' <summary>
    ''' These two radio buttons clear each other automatically only when they share the same parent
    ''' container.
    ''' </summary>
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents Label17 As Label
    ''' <summary>
    ''' A rename of this field must also be made in every Handles clause and every reference that
    ''' names it.
    ''' </summary>
    Friend WithEvents notemaxi As TextBox
    Friend WithEvents Button13 As Button
    Friend WithEvents Label18 As Label
End Class
