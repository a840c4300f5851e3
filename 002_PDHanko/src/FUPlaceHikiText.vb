' Places a text string with a leader in three clicks. The first click anchors the leader, the
' second fixes its end and adds a note dimension to the active model, and the third sets the side
' and extent of the text. StartText stores the attributes, keyword, text style and angle-lock
' flag, then hands this object to MicroStation as the primitive command, which calls Start,
' Dynamics and DataPoint. DataPoint moves m_nPoints from 0 up to 2 and back to 0, reusing
' m_atPoints between clicks. On the third click InputText draws the text and an underline, then
' the command restarts for the next placement.
Imports MicroStationDGN

Public Class FUPlaceHikiText
    Inherits SUText
    Implements IPrimitiveCommandEvents

    Private MSApp As Application

    ''' <summary>
    ''' Leader built on the second click. It is kept so InputText can pass it as the template of the
    ''' underline, so InputText needs that click to have run first.
    ''' </summary>
    Private oDEL As DimensionElement
    ''' <summary>
    ''' Two working points. After the second click, slot 0 holds the leader's end and slot 1 takes
    ''' the third click, so both slots then describe the underline.
    ''' </summary>
    Private m_atPoints(1) As MicroStationDGN.Point3d
    ''' <summary>
    ''' Click counter for DataPoint: 0 waits for the leader start, 1 for its end and 2 for the text
    ''' side. Dynamics previews only while it is 1.
    ''' </summary>
    Private m_nPoints As Integer
    Private SelectAttr As SUText.Attr
    Private SelectKeyword As String = String.Empty
    Private SelectTStyle As TextStyle
    ''' <summary>
    ''' Angle in degrees; it is converted to radians only when the AccuDraw angle is locked.
    ''' </summary>
    Private TextAngle As Double
    'ロック指定ありの時、TRUE
    Private LockAngleFlag As Boolean = False

    Public Sub New(ByVal argApp As Application)
        'コンストラクタ
        MSApp = argApp
    End Sub

    ''' <summary>
    ''' Stores the placement settings in fields that DataPoint, Dynamics and InputText read later,
    ''' so it must run before the primitive starts.
    ''' </summary>
    Public Sub StartText(ByVal argAttr As SUText.Attr, _
               ByVal argAngle As Double, _
               ByVal argKeyword As String, ByVal argMStyle As TextStyle, ByVal argLockAngleFlag As Boolean)
        'コマンドを開始します
        'コマンド実行開始時に主要情報を保持します

        SelectAttr = argAttr
        TextAngle = argAngle
        SelectTStyle = argMStyle
        SelectKeyword = argKeyword
        LockAngleFlag = argLockAngleFlag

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

    Private Sub InputText()
        Dim iLine As LineElement

        Dim iText As TextElement
        Dim iPoint As Point3d
        Dim Level As MicroStationDGN.Level
        Dim just As MicroStationDGN.MsdTextJustification

        '水平文字寄せは左右で異なる
        '左から右
        If m_atPoints(0).X < m_atPoints(1).X Then
            just = MicroStationDGN.MsdTextJustification.msdTextJustificationLeftBottom
        Else
            just = MicroStationDGN.MsdTextJustification.msdTextJustificationRightBottom
        End If
        ' The text is created at the leader end with an identity matrix, so it is unrotated.
        iText = MSApp.CreateTextElement1(Nothing, SelectKeyword, _
                            m_atPoints(0), MSApp.Matrix3dIdentity)

        'テキストスタイルがレベルで持っているので、新規の時はpLevelで指定する
        Level = MSApp.ActiveDesignFile.Levels(SelectAttr.Level)

        With iText
            .Level = Level
            .TextStyle = SelectTStyle
        End With
        '色設定
        If SelectAttr.Color < 0 Then
            ' A negative colour in the attributes means the colour follows the level; the same
            ' rule holds for a negative weight and an empty line style name below.
            iText.Color = MSApp.ByLevelColor
        Else
            iText.Color = SelectAttr.Color
        End If
        '種類設定
        If SelectAttr.LStyle.Length = 0 Then
            'レベルでみる
            iText.LineStyle = MSApp.ByLevelLineStyle
        Else
            iText.LineStyle = MSApp.ActiveDesignFile.LineStyles(SelectAttr.LStyle)
        End If
        '線幅設定
        If SelectAttr.Weight < 0 Then
            'レベルでみる
            iText.LineWeight = MSApp.ByLevelLineWeight
        Else
            iText.LineWeight = SelectAttr.Weight
        End If

        With iText
            ' Font, height, width and spacing override the text style only when set. An empty font
            ' name or a value of zero or below keeps the style's own value.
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
            ' The justification is set before Range is read below, so the range reflects the left-
            ' or right-anchored layout.
            .TextStyle.Justification = just
        End With

        ' Moves the underline end to the far edge of the text instead of the third click, while
        ' keeping the Y of the third click.
        If m_atPoints(0).X < m_atPoints(1).X Then
            m_atPoints(1).X = iText.Range.High.X
        Else
            m_atPoints(1).X = iText.Range.Low.X
        End If

        'テキスト中央位置
        iPoint.X = (m_atPoints(1).X - m_atPoints(0).X) / 2
        ' iPoint starts as all zeros, so this moves the text along X only, by half the underline
        ' length. With the leader end at X=10 and a high X of 25, iPoint.X is 7.5; leftward, a low
        ' X of -5 gives -7.5.
        iText.Move(iPoint)

        iPoint.Y = iPoint.Y * -1

        ' Switched to centre-bottom after the move, and the text is added to the model with this
        ' justification.
        iText.TextStyle.Justification = MicroStationDGN.MsdTextJustification.msdTextJustificationCenterBottom
        'アクティブモデルに追加
        MSApp.ActiveModelReference.AddElement(iText)

        'Line描画
        iLine = MSApp.CreateLineElement1(oDEL, m_atPoints)
        ' Adds the underline, which runs from the leader end to the text edge and was created with
        ' the leader element as its template, after the text itself.
        MSApp.ActiveModelReference.AddElement(iLine)
        iLine.Redraw()
    End Sub

    '------------------------------------------------------------------------
    ' Perform data point action
    '------------------------------------------------------------------------

    Public Sub DataPoint(ByRef Point As Point3d, ByVal View As View) Implements IPrimitiveCommandEvents.DataPoint

        ' Each call handles one click and advances the counter described at m_nPoints.
        Select Case m_nPoints
            Case 0
                'データポイントスタート
                MSApp.CommandState.StartDynamics()

                'Pointセット
                m_atPoints(0) = Point
                '点数設定
                m_nPoints = 1

                'Angle指定がある時はLOCKする
                If LockAngleFlag = True Then
                    ' The constant is pi/180, converting degrees to radians; an angle of 90 locks
                    ' AccuDraw to about 1.5708 radians for the leader direction.
                    MSApp.CommandState.AccuDrawHints.LockAngle(0.017453292519943295 * TextAngle)
                End If

            Case 1
                ' Sends the MARK key-in to MicroStation before the leader is built and added.
                MSApp.CadInputQueue.SendCommand("MARK ", False)
                'データポイントをセット
                m_atPoints(1) = Point
                '点数設定
                m_nPoints = 2

                ' Builds a note dimension through the two clicked points as the leader. Unlike the
                ' preview in Dynamics, this one is given level and symbology and is added to the
                ' model.
                Dim Level As MicroStationDGN.Level
                '引出し線作成
                oDEL = MSApp.CreateDimensionElement1(Nothing, MSApp.Matrix3dIdentity, MsdDimType.msdDimTypeNote, Nothing)
                oDEL.AddReferencePoint(MSApp.ActiveModelReference, m_atPoints(0))
                oDEL.AddReferencePoint(MSApp.ActiveModelReference, m_atPoints(1))

                Level = MSApp.ActiveDesignFile.Levels(SelectAttr.Level)
                oDEL.Level = Level
                '色設定
                If SelectAttr.DColor < 0 Then
                    ' Leader symbology uses the D-prefixed attributes, separate from the text's,
                    ' with the same rule: a negative colour or weight, or an empty style name,
                    ' follows the level.
                    oDEL.Color = MSApp.ByLevelColor
                Else
                    oDEL.Color = SelectAttr.DColor
                End If
                '種類設定
                If SelectAttr.DLStyle.Length = 0 Then
                    'レベルでみる
                    oDEL.LineStyle = MSApp.ByLevelLineStyle
                Else
                    oDEL.LineStyle = MSApp.ActiveDesignFile.LineStyles(SelectAttr.DLStyle)
                End If
                '線幅設定
                If SelectAttr.DWeight < 0 Then
                    'レベルでみる
                    oDEL.LineWeight = MSApp.ByLevelLineWeight
                Else
                    oDEL.LineWeight = SelectAttr.DWeight
                End If

                'アクティブモデルに追加
                MSApp.ActiveModelReference.AddElement(oDEL)
                oDEL.Redraw(MsdDrawingMode.msdDrawingModeNormal)

                ' The leader end becomes the start of the underline, and the angle lock is reset
                ' to zero for the third click.
                m_atPoints(0) = m_atPoints(1)
                MSApp.CommandState.AccuDrawHints.LockAngle(0)

            ' Resets the counter before drawing so the next click starts a new leader.
            ' StartPrimitive then restarts the command, which calls Start again.
            Case 2
                'データポイントをセット
                m_atPoints(1) = Point
                '点数設定
                m_nPoints = 0
                'データポイント処理：テキストポイント設定
                InputText()
                'View()でのRedrawに修正
                View.Redraw()
                'Primitive コマンドの開始
                '   引数でコマンドデータポイント処理をするクラスを渡す
                MSApp.CommandState.StartPrimitive(Me, False)
        End Select

    End Sub

    '------------------------------------------------------------------------
    ' Update visuals of dynamic element
    '------------------------------------------------------------------------

    Public Sub Dynamics(ByRef Point As Point3d, ByVal View As View, ByVal DrawMode As MsdDrawingMode) Implements IPrimitiveCommandEvents.Dynamics
        Dim iDEL As DimensionElement
        ' Previews the leader only while waiting for its end point. The temporary dimension is
        ' drawn in the given mode and never added to the model.
        If m_nPoints = 1 Then
            m_atPoints(1) = Point
            iDEL = MSApp.CreateDimensionElement1(Nothing, MSApp.Matrix3dIdentity, MsdDimType.msdDimTypeNote, Nothing)
            iDEL.AddReferencePoint(MSApp.ActiveModelReference, m_atPoints(0))
            iDEL.AddReferencePoint(MSApp.ActiveModelReference, m_atPoints(1))
            iDEL.Redraw(DrawMode)
        End If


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
        MSApp.ShowCommand("引出し線つき文字配置")
        ' Dynamics start with the command, so the cursor drives previews once the first point is
        ' set, and AccuSnap is enabled for the clicks.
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
