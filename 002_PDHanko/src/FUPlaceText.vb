' Places a single text string at a clicked point and previews it under the cursor. StartText
' stores the attributes, keyword, text style and angle, then registers this object as the
' primitive command. Dynamics rebuilds DynaText at the cursor on every move, applying the style
' overrides and rotation. DataPoint takes that last preview element, gives it level and symbology,
' and adds it to the active model. DataPoint therefore needs Dynamics to have run at least once,
' and it places the text where the last preview was instead of at the clicked point.
Imports MicroStationDGN

Public Class FUPlaceText
    Inherits SUText
    Implements IPrimitiveCommandEvents

    Private MSApp As Application

    ''' <summary>
    ''' Element shared by the two event handlers: Dynamics replaces it on each cursor move and
    ''' DataPoint commits it.
    ''' </summary>
    Private DynaText As TextElement
    Private SelectAttr As SUText.Attr
    Private SelectKeyword As String = String.Empty
    Private SelectTStyle As TextStyle
    ''' <summary>
    ''' Rotation in degrees; zero leaves the text unrotated.
    ''' </summary>
    Private TextAngle As Double

    Public Sub New(ByVal argApp As Application)
        'コンストラクタ
        MSApp = argApp
    End Sub

    ''' <summary>
    ''' Must run before placement begins, since Dynamics and DataPoint read the fields set here.
    ''' </summary>
    Public Sub StartText(ByVal argAttr As SUText.Attr, _
               ByVal argAngle As Double, _
               ByVal argKeyword As String, ByVal argMStyle As TextStyle)
        'コマンドを開始します
        'コマンド実行開始時に主要情報を保持します

        SelectAttr = argAttr
        TextAngle = argAngle
        SelectTStyle = argMStyle
        SelectKeyword = argKeyword

        'Primitive コマンドの開始
        '   引数でコマンドデータポイント処理をするクラスを渡す
        MSApp.CommandState.StartPrimitive(Me, False)

    End Sub

    'デストラクタ
    'プリミティブ
    'EndModal時に呼び出されます。
    Public Sub Cleanup() Implements MicroStationDGN.IPrimitiveCommandEvents.Cleanup

    End Sub

    '------------------------------------------------------------------------
    ' Input text into drawing at specified point
    '------------------------------------------------------------------------

    Public Sub DataPoint(ByRef Point As Point3d, ByVal View As View) Implements IPrimitiveCommandEvents.DataPoint


        ' The level is looked up from the stored attributes each time a text is placed.
        Dim Level As MicroStationDGN.Level = MSApp.ActiveDesignFile.Levels(SelectAttr.Level)

        With DynaText
            .Level = Level
            ' Resets the element to the chosen style, so font, height, width and spacing are
            ' applied again below.
            .TextStyle = SelectTStyle
        End With
        '色設定
        If SelectAttr.Color < 0 Then
            ' A negative colour or weight, or an empty line style name, makes the text follow its
            ' level.
            DynaText.Color = MSApp.ByLevelColor
        Else
            DynaText.Color = SelectAttr.Color
        End If
        '種類設定
        If SelectAttr.LStyle.Length = 0 Then
            'レベルでみる
            DynaText.LineStyle = MSApp.ByLevelLineStyle
        Else
            DynaText.LineStyle = MSApp.ActiveDesignFile.LineStyles(SelectAttr.LStyle)
        End If
        '線幅設定
        If SelectAttr.Weight < 0 Then
            'レベルでみる
            DynaText.LineWeight = MSApp.ByLevelLineWeight
        Else
            DynaText.LineWeight = SelectAttr.Weight
        End If

        With DynaText
            ' Each override applies only when set: a non-empty font name, or a height, width or
            ' spacing above zero.
            If SelectAttr.Font.Length > 0 Then
                .TextStyle.Font = MSApp.ActiveDesignFile.Fonts(SelectAttr.Font)
            End If
            If SelectAttr.THeight > 0 Then
                .TextStyle.Height = SelectAttr.THeight
            End If
            If SelectAttr.TWidth > 0 Then
                .TextStyle.Width = SelectAttr.TWidth
            End If
            If SelectAttr.TSpace > 0 Then
                .TextStyle.CharacterSpacing = SelectAttr.TSpace
            End If
        End With

        'アクティブモデルに追加
        MSApp.ActiveModelReference.AddElement(DynaText)

        'View()でのRedrawに修正
        View.Redraw()

        'Primitive コマンドの開始
        '   引数でコマンドデータポイント処理をするクラスを渡す
        MSApp.CommandState.StartPrimitive(Me, False)

    End Sub

    '------------------------------------------------------------------------
    ' Update visuals of dynamic element
    '------------------------------------------------------------------------

    Public Sub Dynamics(ByRef Point As Point3d, ByVal View As View, ByVal DrawMode As MsdDrawingMode) Implements IPrimitiveCommandEvents.Dynamics

        '文字列の回転角を設定する
        Dim angle As Double = 0.0#
        'テキスト作成
        DynaText = MSApp.CreateTextElement1(Nothing, SelectKeyword, Point, MSApp.Matrix3dIdentity)
        ' A new element is created at the cursor with an identity matrix on every call, so
        ' rotation never builds up between moves. Its style is set before the optional overrides.
        DynaText.TextStyle = SelectTStyle

        With DynaText
            If SelectAttr.Font.Length > 0 Then
                .TextStyle.Font = MSApp.ActiveDesignFile.Fonts(SelectAttr.Font)
            End If
            If SelectAttr.THeight > 0 Then
                .TextStyle.Height = SelectAttr.THeight
            End If
            If SelectAttr.TWidth > 0 Then
                .TextStyle.Width = SelectAttr.TWidth
            End If
            If SelectAttr.TSpace > 0 Then
                .TextStyle.CharacterSpacing = SelectAttr.TSpace
            End If
        End With
        '指定があれば角度を再設定する
        If TextAngle <> 0.0# Then
            ' Converts degrees to radians; 90 gives about 1.5708. The text is then rotated about
            ' the Z axis through the cursor point, so it pivots on its origin.
            angle = TextAngle * (Math.PI / 180.0#)
            DynaText.Rotate(Point, 0.0#, 0.0#, angle)
        End If

        'テキスト再表示
        DynaText.Redraw(DrawMode)
    End Sub

    '------------------------------------------------------------------------
    ' Handle key-in while waiting for input
    '------------------------------------------------------------------------

    Public Sub Keyin(ByVal Keyin As String) Implements IPrimitiveCommandEvents.Keyin

    End Sub

    '------------------------------------------------------------------------
    ' Reset function
    '------------------------------------------------------------------------

    Public Sub Reset() Implements IPrimitiveCommandEvents.Reset

        'デフォルトコマンドに戻る
        MSApp.CommandState.StartDefaultCommand()
    End Sub

    '------------------------------------------------------------------------
    ' Start function
    '------------------------------------------------------------------------

    Public Sub Start() Implements IPrimitiveCommandEvents.Start

        'ヘルプ）処理中コマンド名表示
        MSApp.ShowCommand("文字新規配置")
        ' Dynamics start with the command, so a preview is normally built before a click reaches
        ' DataPoint.
        MSApp.ShowPrompt("文字を置く場所をクリックしてください")

        'カーソルルーチン設定
        'CSの表示スタイル設定
        'マウスが押されている時にDynamicsメソッドを呼び出し
        MSApp.CommandState.StartDynamics()

        'AccuSnapを有効にする
        'アクティブコマンドが基本入力でない場合に無効
        MSApp.CommandState.EnableAccuSnap()

    End Sub

End Class
