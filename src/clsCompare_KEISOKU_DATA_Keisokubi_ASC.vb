Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class clsCompare_KEISOKU_DATA_Keisokubi_ASC
	Implements IComparer
	
	
	
	Function Compare(ByVal right As Object, ByVal left As Object) As Integer Implements IComparer.Compare
		
		Dim w_der As Double '計測ファイルの日付
		Dim w_del As Double  '計測ファイルの日付
		
		
		' sKeisokubi must parse as a number.
		w_der = CDbl(DirectCast(right, clsDefine.KEISOKU_DATA).sKeisokubi)
		w_del = CDbl(DirectCast(left, clsDefine.KEISOKU_DATA).sKeisokubi)
		
		
		If w_der - w_del > 0 Then
			Compare = 1
		ElseIf w_der - w_del < 0 Then 
			Compare = - 1
		Else
			
            ' Equal dates fall back to the file name's first four characters read as a number;
            ' shorter or non-numeric names throw.
            Compare = CDbl(DirectCast(right, clsDefine.KEISOKU_DATA).sFileName.Substring(0, 4)) - CDbl(DirectCast(left, clsDefine.KEISOKU_DATA).sFileName.Substring(0, 4))
		End If
		
		
	End Function 
End Class
