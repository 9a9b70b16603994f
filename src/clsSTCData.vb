''' <summary>
''' Holds one set of module coefficients, either fixed defaults from the parameterless constructor
''' or twelve text fields parsed from a row, and State tells callers whether the row was accepted.
''' Tanraku and Kaihou scale the stored coefficients by the parallel and series cell counts, while
''' the other properties return stored values as they are.
''' </summary>
Public Class clsSTCData

    Private Const STC_FIELDS_CNT As Integer = 12

    Private mState As Boolean
    Private mNo As Integer = 0
    Private mAlpha As Double                '' 反射率低下率
    Private mBeta As Double                 '' 開放電圧温度特性
    Private mTyokuretu As Double            '' 直列抵抗
    Private mKyokusen As Double   '曲線因子
    Private mTyokuretuNum As Integer                'セルの直列数
    Private mHeiretuNum As Integer             'セルの並列数
    Private mIsc As Double = 0.0                '短絡電流
    Private mVoc As Double = 0.0                '開放電圧
    Private mModule As String = String.Empty           '太陽電池モジュール
    Private mIpm As Double = 0.0                  '動作電流
    Private mVpm As Double = 0.0                  '動作電圧

    Public Sub New()
        ' The defaults count as a valid entry, but StcNo stays 0.
        mState = True
        mAlpha = 0.004
        mBeta = -0.1
        mTyokuretu = 0.5
        mKyokusen = 0.00125
        mTyokuretuNum = 1
        mHeiretuNum = 1
    End Sub

    Public Sub New(ByVal fields() As String, Optional ByVal stIndex As Integer = 0)
        ' Starts False so that any early Return below leaves the object marked invalid, with its
        ' numeric fields at zero and mModule empty.
        mState = False
        If fields IsNot Nothing Then
            ' Needs at least 12 fields from stIndex on; fewer rejects the row.
            If fields.Length - stIndex >= STC_FIELDS_CNT Then
                Dim intVal As Integer, doubleVal As Double
                ' Checks every typed column before any field is assigned, so a rejected row never
                ' leaves a half-filled object. Column 9 is free text, and columns past 11 are
                ' looped over but not checked.
                For i As Integer = 0 To fields.Length - stIndex - 1
                    Select Case i
                        Case 0, 5, 6
                            If Not Integer.TryParse(fields(i + stIndex), intVal) Then Return
                        Case 1, 2, 3, 4, 7, 8, 10, 11
                            If Not Double.TryParse(fields(i + stIndex), doubleVal) Then Return
                    End Select
                Next
                ' Parse cannot throw here because each value already passed TryParse above under
                ' the same current culture.
                mNo = Integer.Parse(fields(0 + stIndex))
                mAlpha = Double.Parse(fields(1 + stIndex))
                mBeta = Double.Parse(fields(2 + stIndex))
                mTyokuretu = Double.Parse(fields(3 + stIndex))
                mKyokusen = Double.Parse(fields(4 + stIndex))
                mTyokuretuNum = Integer.Parse(fields(5 + stIndex))
                mHeiretuNum = Integer.Parse(fields(6 + stIndex))
                mIsc = Double.Parse(fields(7 + stIndex))
                mVoc = Double.Parse(fields(8 + stIndex))
                mModule = fields(9 + stIndex)
                mIpm = Double.Parse(fields(10 + stIndex))
                mVpm = Double.Parse(fields(11 + stIndex))

                mState = True
            End If
        End If
    End Sub

    Public ReadOnly Property State As Boolean
        Get
            Return mState
        End Get
    End Property
    Public ReadOnly Property StcNo As Integer
        Get
            Return mNo
        End Get
    End Property

    Public ReadOnly Property Tanraku As Double
        Get
            ' Scaled by the parallel count: the default 0.004 with 3 parallel cells returns 0.012.
            Return mAlpha * mHeiretuNum
        End Get
    End Property

    Public ReadOnly Property Kaihou As Double
        Get
            ' Scaled by the series count: -0.1 with 2 series cells returns -0.2.
            Return mBeta * mTyokuretuNum
        End Get
    End Property

    Public ReadOnly Property Tyokuretu As Double
        Get
            Return mTyokuretu
        End Get
    End Property

    Public ReadOnly Property Kyokusen As Double
        Get
            Return mKyokusen
        End Get
    End Property

End Class


''' <summary>
''' A typed list of clsSTCData that adds no members of its own.
''' </summary>
Public Class clsSTCDataList
    Inherits List(Of clsSTCData)

End Class
