''' <summary>
''' Declares the rename dialog; tests read its Label1, fill TextBox1 and press OK_Button or
''' Cancel_Button.
''' </summary>
Public Class 名称変更

End Class
