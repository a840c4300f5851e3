Public Class SUText

    '文字Tag格納領域ｸﾗｽ　$$SUTEXT
    Structure Attr
        Dim Color As Integer        '色
        Dim Weight As Integer       '太さ
        ''' <summary>
        ''' A new Attr starts with Nothing in every String field and zero in every number.
        ''' </summary>
        Dim Level As String         'レベル
        Dim LStyle As String        'ラインスタイル
        Dim TStyle As String        '文字ｽﾀｲﾙ
        Dim Font As String          '文字ﾌｫﾝﾄ
        Dim THeight As Single       '文字高さ(ｾﾝﾀｰ単位)
        Dim TWidth As Single        '文字幅(ｾﾝﾀｰ単位)
        Dim TSpace As Single        '文字間隔(ｾﾝﾀｰ単位)
        Dim Angle As Integer        '角度
        ''' <summary>
        ''' Fields prefixed D style the surrounding frame; the fields above style the text itself.
        ''' </summary>
        Dim DColor As Integer       '囲み 色
        Dim DWeight As Integer      '囲み 太さ
        Dim DLStyle As String       '囲み ラインスタイル
        Dim DLevel As String        '囲み レベル
    End Structure

End Class
