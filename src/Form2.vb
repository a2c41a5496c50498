''' <summary>
''' The version dialog that バージョン情報 opens over Form1. Its OK button closes it.
''' </summary>
Public Class Form2

End Class
