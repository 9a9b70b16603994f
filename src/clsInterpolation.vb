' Densifies a polyline by inserting evenly spaced points between each pair of neighbouring input
' points, using a Lagrange formula over the two segment ends, which gives straight-line
' interpolation. A caller first asks InterpolationCalZahyoNum for the output length and sizes its
' arrays, then calls InterpolationExeMain, which resets the stored arrays, copies the input and
' walks the segments in order. All segments write through one output index passed by reference, so
' each segment's first point lands on the slot holding the previous segment's last point.
Option Explicit On

Public Class clsInterpolation
    Private iOrigZahyoNum As Integer
    Private fOrigX(100) As Double
    Private fOrigY(100) As Double

    Private iMagnif As Integer
    Private iConvZahyoNum As Integer
    Private fConvX(1) As Double
    Private fConvY(1) As Double


    ''' <summary>
    ''' Each of the n-1 segments adds iMagnif points after its start, plus the first point, so
    ''' n*m-(m-1) equals (n-1)*m+1. With 3 points and a factor of 4 this gives 12-3=9 entries.
    ''' </summary>
    Public Function InterpolationCalZahyoNum(ByVal In_iOrigZahyoNum As Integer, ByVal In_Magnif As Integer) As Integer

        iMagnif = In_Magnif

        iConvZahyoNum = In_iOrigZahyoNum * iMagnif - (iMagnif - 1)

        Return (iConvZahyoNum)

    End Function

    Public Sub InterpolationExeMain(ByVal In_iOrigZahyoNum As Integer, _
              ByRef In_fOrigX() As Double, ByRef In_fOrigY() As Double, ByVal In_Magnif As Integer, ByVal In_iConvZahyoNum As Integer, _
              ByRef Ot_fConvX() As Double, ByRef Ot_fConvY() As Double)

        ' Init must run first: it sizes the stored arrays that Input copies into and
        ' Interpolation2Item reads.
        Call InterpolationInit(In_iOrigZahyoNum, In_Magnif, In_iConvZahyoNum)

        Call InterpolationInput(In_fOrigX, In_fOrigY)

        Call InterpolationOutput(In_iConvZahyoNum, Ot_fConvX, Ot_fConvY)

    End Sub

    Private Sub InterpolationInit(ByVal In_iOrigZahyoNum As Integer, ByVal In_Magnif As Integer, ByVal In_iConvZahyoNum As Integer)
        Dim wIndex As Integer

        iOrigZahyoNum = In_iOrigZahyoNum
        ' ReDim to the count gives indices 0 through iOrigZahyoNum, one more slot than the count,
        ' and Input copies every one of them, so the caller's arrays must have at least that many
        ' entries.
        ReDim fOrigX(iOrigZahyoNum)
        ReDim fOrigY(iOrigZahyoNum)

        For wIndex = 0 To iOrigZahyoNum Step 1
            fOrigX(wIndex) = 0.0
            fOrigY(wIndex) = 0.0
        Next

        iMagnif = In_Magnif
        iConvZahyoNum = In_iConvZahyoNum

        ReDim fConvX(iConvZahyoNum)
        ReDim fConvY(iConvZahyoNum)
        For wIndex = 0 To iConvZahyoNum Step 1
            fConvX(wIndex) = 0.0
            fConvY(wIndex) = 0.0
        Next

    End Sub

    Private Sub InterpolationInput(ByRef In_fOrigX() As Double, ByRef In_fOrigY() As Double)
        Dim wIndex As Integer

        For wIndex = 0 To iOrigZahyoNum Step 1
            fOrigX(wIndex) = In_fOrigX(wIndex)
            fOrigY(wIndex) = In_fOrigY(wIndex)
        Next
    End Sub

    Private Sub InterpolationOutput(ByVal In_iConvZahyoNum As Integer, ByRef Ot_fConvX() As Double, ByRef Ot_fConvY() As Double)
        Dim wOutputIndex As Integer

        wOutputIndex = 0
        ' Each pair of neighbouring points is one segment, and each segment starts on the end
        ' point of the one before it. The output arrays need room for InterpolationCalZahyoNum
        ' entries from index 0.
        Dim wIndex As Integer
        ' The last pair is n-2 and n-1; with fewer than two points the loop does not run and
        ' nothing is written.
        For wIndex = 0 To iOrigZahyoNum - 2
            Call Interpolation2Item(wIndex, wIndex + 1, wOutputIndex, Ot_fConvX, Ot_fConvY)
        Next

    End Sub

    Private Sub Interpolation2Item(ByVal iStartPosX As Integer, ByVal iEndPosX As Integer, ByRef iOutPutIndex As Integer, _
              ByRef Ot_fConvX() As Double, ByRef Ot_fConvY() As Double)
        Dim fDeltX As Double
        Dim i_x As Integer
        Dim j_x As Integer
        Dim k_x As Integer
        Dim work As Double
        Dim Output_Posx As Double
        Dim Output_Posy As Double

        Output_Posx = 0.0
        Output_Posy = 0.0

        '2点の位置関係から処理の分岐
        If fOrigX(iEndPosX) <> fOrigX(iStartPosX) Then
            '補完データ間隔計算
            fDeltX = (fOrigX(iEndPosX) - fOrigX(iStartPosX)) / iMagnif
            'X位置初期セット
            Output_Posx = fOrigX(iStartPosX)
            'データ間隔分繰り返し
            For i_x = 0 To iMagnif Step 1
                Output_Posy = 0.0
                ' 注目点以外の点の値をセットする
                For j_x = iStartPosX To iEndPosX Step 1
                    ' 一旦、注目点のY値をセットする
                    work = fOrigY(j_x)

                    ' 注目点以外の点とのX座標比較計算を行う
                    For k_x = iStartPosX To iEndPosX Step 1
                        If j_x <> k_x Then
                            ' X座標が異なっていればXの値を掛ける
                            work = work * (Output_Posx - fOrigX(k_x)) / (fOrigX(j_x) - fOrigX(k_x))
                        End If
                    Next k_x
                    Output_Posy = Output_Posy + work
                Next j_x
                Ot_fConvX(iOutPutIndex) = Output_Posx
                Ot_fConvY(iOutPutIndex) = Output_Posy
                iOutPutIndex = iOutPutIndex + 1
                Output_Posx = Output_Posx + fDeltX
            Next i_x
            ' Steps back onto the segment's end point so the next segment's start overwrites it
            ' rather than duplicating it.
            iOutPutIndex = iOutPutIndex - 1
        Else
            ' A vertical step writes the start point twice and the end point once, advancing the
            ' index by two and leaving it on the end point as the other branch does.
            Ot_fConvX(iOutPutIndex) = fOrigX(iStartPosX)
            Ot_fConvY(iOutPutIndex) = fOrigY(iStartPosX)

            iOutPutIndex = iOutPutIndex + 1
            Ot_fConvX(iOutPutIndex) = fOrigX(iStartPosX)
            Ot_fConvY(iOutPutIndex) = fOrigY(iStartPosX)

            iOutPutIndex = iOutPutIndex + 1
            Ot_fConvX(iOutPutIndex) = fOrigX(iEndPosX)
            Ot_fConvY(iOutPutIndex) = fOrigY(iEndPosX)

        End If

    End Sub


End Class
