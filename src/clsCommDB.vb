''' <summary>
''' 共通ＤＢオブジェクトです。帳票が使うのは印字シーケンスだけです。
''' </summary>
Public Class clsCommDB

    Public mintPrintSEQ_999 As Integer     '印字シーケンス（呼び出し側が設定）

End Class
