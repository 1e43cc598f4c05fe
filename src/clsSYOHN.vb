''' <summary>
''' 商品マスタです。呼び出し側が mdtbSYOHN に行を入れ、mudtSYOHN に会社・店舗・コードを入れて
''' fnc商品_get を呼ぶと、見つかった商品名が mstrNM に入ります。
''' </summary>
Public Class clsSYOHN

    Public Structure udtSYOHN
        Public mintKAISYA As Integer   '会社
        Public mintTENPO As Integer    '店舗
        Public mlngCD As Long          '商品コード
        Public mstrNM As String        '商品名
    End Structure

    ''' <summary>
    ''' Fill this before calling fnc商品_get. An empty array has UBound −1, so the loop is skipped and
    ''' the call returns True.
    ''' </summary>
    Public mudtSYOHN() As udtSYOHN
    Public mdtbSYOHN As New DataTable

    Public Sub New()
        mdtbSYOHN.Columns.Add("KAISYA", GetType(Integer))
        mdtbSYOHN.Columns.Add("TENPO", GetType(Integer))
        mdtbSYOHN.Columns.Add("CD", GetType(Long))
        mdtbSYOHN.Columns.Add("NM", GetType(String))
        ' Rows.Find takes its values in this key order: company, store, code. Adding a row with
        ' the same three values twice throws ConstraintException.
        mdtbSYOHN.PrimaryKey = New DataColumn() {mdtbSYOHN.Columns("KAISYA"), mdtbSYOHN.Columns("TENPO"), mdtbSYOHN.Columns("CD")}
    End Sub

    ''' <summary>
    ''' mudtSYOHN の各要素を会社・店舗・コードで検索し、商品名を入れます。すべて見つかれば True。
    ''' </summary>
    Public Function fnc商品_get() As Boolean
        Dim mrowS_row As DataRow
        Dim mblnRtn As Boolean = True

        For intI As Integer = 0 To UBound(mudtSYOHN)
            ' With works on the array element itself, so the name written to .mstrNM stays in
            ' mudtSYOHN.
            With mudtSYOHN(intI)
                mrowS_row = mdtbSYOHN.Rows.Find(New Object() { .mintKAISYA, .mintTENPO, .mlngCD})
                If mrowS_row Is Nothing Then
                    ' A miss leaves that element's mstrNM unchanged, and the remaining elements
                    ' are still looked up.
                    mblnRtn = False
                Else
                    .mstrNM = mrowS_row.Item("NM").ToString
                End If
            End With
        Next

        Return mblnRtn
    End Function

End Class
