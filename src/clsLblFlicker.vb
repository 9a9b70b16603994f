' Makes a status label blink: a thread-pool timer fires every half second, flips a phase flag and
' redraws the label on its UI thread. Callers use MsgDispChg, which only sets flags for error or
' info mode and for shown or hidden, and the next tick applies them. TimerCallBackEventInit must
' run first, since each tick reads the label it stores.
Option Explicit On

Public Class clsLblFlicker
    Private _timer As Threading.Timer                           'ステータス表示フリッカー用
    Private _MsgEn As Boolean                                   'ステータスラベル点滅用
    Private _Tmsk As Boolean                                    'ステータスラベル点滅用
    Private _StaOld As Boolean                                  'ステータスメッセージ表示無し時一覧再表示用
    Private _StaDispEn As Boolean                               'ステータスメッセージ表示可否
    Private _lblFlickerLb As Label

    Private Delegate Sub delegate_StatusLblFlicker(ByVal MsgEn As Boolean)
    Public Sub TimerCallBackEventInit(ByRef lbl As Label)     'ｺｰﾙﾊﾞｯｸタイマーセット
        Try
            ' 変数初期化
            _MsgEn = True
            _Tmsk = True
            _StaOld = False
            _StaDispEn = False
            ' The label is held for the life of this object and changed only on its own thread.
            _lblFlickerLb = lbl
            _lblFlickerLb.Text = ""
            ' The label is redrawn every 500 ms, which makes the blink.
            _timer = New Threading.Timer(AddressOf TimerCallBackEvent, Nothing, 0, 500)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub TimerCallBackEvent(ByVal state As Object)         'ｺｰﾙﾊﾞｯｸタイマー
        Try
            ' _MsgEn alternates each tick, so in error mode the colours swap every 500 ms.
            StatusLblFlicker(_MsgEn)

            If _MsgEn Then
                _MsgEn = False
            Else
                _MsgEn = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub StatusLblFlicker(ByVal MsgEn As Boolean)          'ステータス表示フリッカー(ｺｰﾙﾊﾞｯｸタイマー用)
        Try

            If _lblFlickerLb.InvokeRequired Then

                Dim del As delegate_StatusLblFlicker = New delegate_StatusLblFlicker(AddressOf StatusLblFlicker)

                ' Invoke waits for the UI thread, so the timer thread blocks until the label is
                ' redrawn.
                _lblFlickerLb.Invoke(del, New Object() {MsgEn})

            Else
                If (_Tmsk = False) Then
                    ' The text shown comes from fixed language entries, not from the message
                    ' passed to MsgDispChg.
                    _lblFlickerLb.Text = clsLanguage.LanguageItemList.Item(577)         'ｴﾗｰﾒｯｾｰｼﾞ表示中
                    If (MsgEn) Then
                        _lblFlickerLb.ForeColor = Color.White
                        _lblFlickerLb.BackColor = Color.Red
                    Else
                        _lblFlickerLb.ForeColor = Color.Red
                        _lblFlickerLb.BackColor = SystemColors.Control
                    End If
                Else
                    _lblFlickerLb.Text = clsLanguage.LanguageItemList.Item(578)         '操作説明中
                    _lblFlickerLb.ForeColor = Color.Blue
                    _lblFlickerLb.BackColor = SystemColors.Control
                End If

                ' Checked last, so the hidden state blanks the text after the colours are set.
                If _StaDispEn = False Then
                    _lblFlickerLb.Text = ""
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub TimerCtrl(ByVal bstart As Boolean)
        Try
            If bstart = True Then
                ' _Tmsk False means error mode in StatusLblFlicker.
                _Tmsk = False
            Else
                _Tmsk = True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub MsgDispChg(ByVal sErr As String, ByVal sMsg As String)
        Try
            Dim bStaCha As Boolean = False              'ステータスラベルフリッカー色変更:F"ERR"のときT

            Select Case sErr
                Case "ERR"
                    bStaCha = True
                Case "INFO"
                    bStaCha = False
                Case Else
                    bStaCha = False
            End Select
            ' DoEvents runs pending UI work only when switching between error and info mode.
            If _StaOld <> bStaCha Then
                Call Application.DoEvents()
            End If
            _StaOld = bStaCha
            Call TimerCtrl(bStaCha)
            ' A Nothing message throws here and is rethrown to the caller.
            If sMsg.Equals("") Then
                _StaDispEn = False
            Else
                _StaDispEn = True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
