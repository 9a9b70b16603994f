' Sorts KEISOKU_DATA items in ascending order of sKeisokubi read as a number, and breaks ties by
' the first four characters of sFileName, also read as a number.
Option Strict Off
Option Explicit On

Public Class clsCompare_KEISOKU_DATA_Keisokubi_ASC
	Implements IComparer
	
	
	
	Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements IComparer.Compare
		
		Dim dRight As Double '計測ファイルの日付
		Dim dLeft As Double  '計測ファイルの日付
		
		
		dRight = CDbl(DirectCast(right, clsDefine.KEISOKU_DATA).sKeisokubi)
		dLeft = CDbl(DirectCast(left, clsDefine.KEISOKU_DATA).sKeisokubi)
		
		
		If dRight - dLeft > 0 Then
			Compare = 1
		ElseIf dRight - dLeft < 0 Then 
			Compare = - 1
		Else
			
            ' A name shorter than four characters, or a non-numeric prefix, throws here; for
            ' example "0012" against "0005" yields 7.
            Compare = CDbl(DirectCast(right, clsDefine.KEISOKU_DATA).sFileName.Substring(0, 4)) - CDbl(DirectCast(left, clsDefine.KEISOKU_DATA).sFileName.Substring(0, 4))
		End If
		
		
	End Function 
End Class
