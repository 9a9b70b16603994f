''' <summary>
''' ﾘｽﾄのｿｰﾄ用ｸﾗｽ(測定日降順)
''' </summary>
Public Class clsCompare_KEISOKU_DATA_Keisokubi_DESC
    Implements System.Collections.IComparer

    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Callers of IComparer, such as ArrayList.Sort, read only the sign. 1 places the first
        ' argument later and -1 places it earlier.
        Const ciLIST1_LEFT_BIG As Integer = 1
        Const ciLIST1_RIGHT_BIG As Integer = -1

        ' Sorts newest first: the second argument's sKeisokubi minus the first's decides, so a
        ' positive difference returns 1 and places the first argument after. For example, a first
        ' of 20 and a second of 25 give 5, which returns 1. On a tie, the subtraction compares the
        ' first four characters of each file name as numbers, again second minus first. A file
        ' name shorter than four characters makes Substring throw.
        If CType(left, clsDefine.KEISOKU_DATA).sKeisokubi - CType(right, clsDefine.KEISOKU_DATA).sKeisokubi > 0 Then
            Return (ciLIST1_LEFT_BIG)
        ElseIf CType(left, clsDefine.KEISOKU_DATA).sKeisokubi - CType(right, clsDefine.KEISOKU_DATA).sKeisokubi < 0 Then
            Return (ciLIST1_RIGHT_BIG)
        Else
            '測定日が同じ場合は、ファイル名の先頭4桁で比較
            Return CInt(CType(left, clsDefine.KEISOKU_DATA).sFileName.Substring(0, 4) - CType(right, clsDefine.KEISOKU_DATA).sFileName.Substring(0, 4))
        End If
    End Function
End Class
''' <summary>
''' ﾘｽﾄのｿｰﾄ用ｸﾗｽ(五十音順)
''' </summary>
Public Class clsCompare_KEISOKU_KanaName_ASC
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Ascending by sKanaName through String.CompareTo, which compares by the current culture.
    ''' Equal names fall back to sCode.
    ''' </summary>
    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements System.Collections.IComparer.Compare
        Const ciLIST1_LEFT_BIG As Integer = 1
        Const ciLIST1_RIGHT_BIG As Integer = -1

        If CType(right, clsDefine.KEISOKU).sKanaName.CompareTo(CType(left, clsDefine.KEISOKU).sKanaName) > 0 Then
            Return (ciLIST1_LEFT_BIG)
        ElseIf CType(right, clsDefine.KEISOKU).sKanaName.CompareTo(CType(left, clsDefine.KEISOKU).sKanaName) < 0 Then
            Return (ciLIST1_RIGHT_BIG)
        Else
            ' The sCode difference is returned as it stands, first minus second. For example, 30
            ' and 12 give 18, which sorts the first argument later by sign alone. Equal codes give
            ' 0, so the sort may leave such items in any order.
            Return CInt(CType(right, clsDefine.KEISOKU).sCode - CType(left, clsDefine.KEISOKU).sCode)
        End If
    End Function
End Class
''' <summary>
''' ﾘｽﾄのｿｰﾄ用ｸﾗｽ(名前順)
''' </summary>
Public Class clsCompare_KEISOKU_Name_ASC
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Works like the kana comparer, but keyed on sKanjiName. Equal names fall back to ascending
    ''' sCode.
    ''' </summary>
    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements System.Collections.IComparer.Compare
        Const ciLIST1_LEFT_BIG As Integer = 1
        Const ciLIST1_RIGHT_BIG As Integer = -1

        If CType(right, clsDefine.KEISOKU).sKanjiName.CompareTo(CType(left, clsDefine.KEISOKU).sKanjiName) > 0 Then
            Return (ciLIST1_LEFT_BIG)
        ElseIf CType(right, clsDefine.KEISOKU).sKanjiName.CompareTo(CType(left, clsDefine.KEISOKU).sKanjiName) < 0 Then
            Return (ciLIST1_RIGHT_BIG)
        Else
            ' A zero here means name and code both match, and the sort is free to order the pair
            ' either way.
            Return CInt(CType(right, clsDefine.KEISOKU).sCode - CType(left, clsDefine.KEISOKU).sCode)
        End If
    End Function
End Class
''' <summary>
''' ﾘｽﾄのｿｰﾄ用ｸﾗｽ(測定日順)
''' </summary>
Public Class clsCompare_KEISOKU_Keisokubi_ASC
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Oldest first: the first argument's sKeisokubi minus the second's decides the order. On equal
    ''' dates, StrComp on sFileName returns -1, 0 or 1 under the project's Option Compare setting.
    ''' </summary>
    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements System.Collections.IComparer.Compare
        Const ciLIST1_LEFT_BIG As Integer = 1
        Const ciLIST1_RIGHT_BIG As Integer = -1

        If CType(right, clsDefine.KEISOKU).sKeisokubi - CType(left, clsDefine.KEISOKU).sKeisokubi > 0 Then
            Return (ciLIST1_LEFT_BIG)
        ElseIf CType(right, clsDefine.KEISOKU).sKeisokubi - CType(left, clsDefine.KEISOKU).sKeisokubi < 0 Then
            Return (ciLIST1_RIGHT_BIG)
        Else
            '測定日が同じ場合は、ファイル名で比較
            Return (StrComp(CType(right, clsDefine.KEISOKU).sFileName, CType(left, clsDefine.KEISOKU).sFileName))
        End If
    End Function
End Class
''' <summary>
''' ﾘｽﾄのｿｰﾄ用ｸﾗｽ(五十音-測定日順)
''' </summary>
Public Class clsCompare_KEISOKU_KanaName_keisokubi_ASC
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Four keys in ascending order: sKanaName, then sCode, then sKeisokubi, then sFileName. Each
    ''' key is consulted only when every earlier key is equal.
    ''' </summary>
    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements System.Collections.IComparer.Compare
        Const ciLIST1_LEFT_BIG As Integer = 1
        Const ciLIST1_RIGHT_BIG As Integer = -1

        If CType(right, clsDefine.KEISOKU).sKanaName.CompareTo(CType(left, clsDefine.KEISOKU).sKanaName) > 0 Then
            Return (ciLIST1_LEFT_BIG)
        ElseIf CType(right, clsDefine.KEISOKU).sKanaName.CompareTo(CType(left, clsDefine.KEISOKU).sKanaName) < 0 Then
            Return (ciLIST1_RIGHT_BIG)
        Else

            ' Used only when the kana names match. A nonzero code difference, such as 7 - 3 = 4,
            ' is returned directly.
            If CType(right, clsDefine.KEISOKU).sCode - CType(left, clsDefine.KEISOKU).sCode <> 0 Then
                Return CInt(CType(right, clsDefine.KEISOKU).sCode - CType(left, clsDefine.KEISOKU).sCode)
            Else
                ' Used only when kana and code both match. The later date then sorts after the
                ' earlier one.
                If CType(right, clsDefine.KEISOKU).sKeisokubi - CType(left, clsDefine.KEISOKU).sKeisokubi > 0 Then
                    Return (ciLIST1_LEFT_BIG)
                ElseIf CType(right, clsDefine.KEISOKU).sKeisokubi - CType(left, clsDefine.KEISOKU).sKeisokubi < 0 Then
                    Return (ciLIST1_RIGHT_BIG)
                Else
                    '測定日が同じ場合は、ファイル名で比較
                    Return (StrComp(CType(right, clsDefine.KEISOKU).sFileName, CType(left, clsDefine.KEISOKU).sFileName))
                End If
            End If

        End If
    End Function
End Class
''' <summary>
''' ﾘｽﾄのｿｰﾄ用ｸﾗｽ(名前-測定日順)
''' </summary>
Public Class clsCompare_KEISOKU_Name_keisokubi_ASC
    Implements System.Collections.IComparer

    ''' <summary>
    ''' Uses the same four-step chain as the kana-and-date comparer, but starts from sKanjiName.
    ''' </summary>
    Public Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements System.Collections.IComparer.Compare
        Const ciLIST1_LEFT_BIG As Integer = 1
        Const ciLIST1_RIGHT_BIG As Integer = -1

        If CType(right, clsDefine.KEISOKU).sKanjiName.CompareTo(CType(left, clsDefine.KEISOKU).sKanjiName) > 0 Then
            Return (ciLIST1_LEFT_BIG)
        ElseIf CType(right, clsDefine.KEISOKU).sKanjiName.CompareTo(CType(left, clsDefine.KEISOKU).sKanjiName) < 0 Then
            Return (ciLIST1_RIGHT_BIG)
        Else


            ' Used only when the kanji names match. The raw code difference decides the order.
            If CType(right, clsDefine.KEISOKU).sCode - CType(left, clsDefine.KEISOKU).sCode <> 0 Then
                Return CInt(CType(right, clsDefine.KEISOKU).sCode - CType(left, clsDefine.KEISOKU).sCode)
            Else
                ' Reached only when name and code match, so the date and finally the file name
                ' settle the order.
                If CType(right, clsDefine.KEISOKU).sKeisokubi - CType(left, clsDefine.KEISOKU).sKeisokubi > 0 Then
                    Return (ciLIST1_LEFT_BIG)
                ElseIf CType(right, clsDefine.KEISOKU).sKeisokubi - CType(left, clsDefine.KEISOKU).sKeisokubi < 0 Then
                    Return (ciLIST1_RIGHT_BIG)
                Else
                    '測定日が同じ場合は、ファイル名で比較
                    Return (StrComp(CType(right, clsDefine.KEISOKU).sFileName, CType(left, clsDefine.KEISOKU).sFileName))
                End If
            End If

        End If
    End Function
End Class
