' Implements a MicroStation locate command that replaces the text of a picked text or text-node
' element with a stored keyword, and can also apply level, color, line style, weight and text
' style settings to it. StartText stores the settings and starts locating with this object as the
' event handler. LocateFilter records the picked element and, for text or text nodes, calls Accept
' at once. Accept edits the element, redraws the view and restarts locating so another element can
' be picked; a reset returns to the default command. SelectElement is shared by LocateFilter,
' Accept and Dynamics, so LocateFilter must set it before the other two use it.
Option Strict Off
Option Explicit On
Public Class FUReplaceText
    Inherits SUText
    Implements MicroStationDGN.ILocateCommandEvents

	Private MSApp As MicroStationDGN.Application
	Private DynaText As MicroStationDGN.TextElement

	Private SelectAttr As SUText.Attr
	Private SelectKeyword As String = String.Empty
	Private SelectTStyle As MicroStationDGN.TextStyle

	Private TextAngle As Double
	Private SelectElement As MicroStationDGN.Element
	Private ChangeAttrFlag As Boolean

	Public Sub New(ByVal argApp As MicroStationDGN.Application)
		MSApp = argApp
	End Sub

    Public Sub StartText(ByVal argAttr As SUText.Attr, ByVal argAngle As Double, ByVal argKeyword As String, _
                         ByVal argMStyle As MicroStationDGN.TextStyle, ByVal argChangeAttrFlag As Boolean)

		SelectAttr = argAttr
		TextAngle = argAngle
		SelectTStyle = argMStyle
		SelectKeyword = argKeyword

		ChangeAttrFlag = argChangeAttrFlag

		' MicroStation then calls back into this object's Start, LocateFilter, Accept, Dynamics
		' and LocateReset members.
		MSApp.CommandState.StartLocate(Me)

	End Sub

	Public Sub Accept(ByVal Element As MicroStationDGN._Element, ByRef Point As MicroStationDGN.Point3d, ByVal View As MicroStationDGN.View) Implements MicroStationDGN.ILocateCommandEvents.Accept
		Dim ListCount As Integer

		Dim NewLevel As MicroStationDGN.Level
		Dim NewTextElement As MicroStationDGN.TextElement
		Dim NewTextNode As MicroStationDGN.TextNodeElement

		' If any step fails, for example an unknown level or line style name, the remaining
		' attribute assignments are skipped after a beep, but the text replacement below still
		' runs.
		If ChangeAttrFlag = True Then
            Try
                With SelectAttr

                    NewLevel = MSApp.ActiveDesignFile.Levels.Item(SelectAttr.Level)

                    SelectElement.Level = NewLevel

                    ' A negative color or weight, or an empty line style name, means the element
                    ' takes that value from its level.
                    If .Color < 0 Then
                        SelectElement.Color = MSApp.ByLevelColor
                    Else
                        SelectElement.Color = .Color
                    End If

                    If .LStyle.Length = 0 Then
                        SelectElement.LineStyle = MSApp.ByLevelLineStyle
                    Else
                        SelectElement.LineStyle = MSApp.ActiveDesignFile.LineStyles.Item(SelectAttr.LStyle)
                    End If

                    If .Weight < 0 Then
                        SelectElement.LineWeight = MSApp.ByLevelLineWeight
                    Else
                        SelectElement.LineWeight = SelectAttr.Weight
                    End If

                End With

            Catch ex As System.Exception
                Beep()
            End Try

        End If

		' Any element other than plain text is handled as a text node, because LocateFilter lets
		' only these two types reach Accept.
		If SelectElement.Type = MicroStationDGN.MsdElementType.msdElementTypeText Then

            NewTextElement = SelectElement.AsTextElement
            NewTextElement.Text = SelectKeyword

			If ChangeAttrFlag = True Then

                Try
                    NewTextElement.TextStyle = SelectTStyle
                Catch ex As System.Exception
                    Beep()
                End Try

                ' Font, height, width and spacing override the applied style only when given; an
                ' empty font name or a zero or negative size keeps the style's own value.
                If SelectAttr.Font.Length > 0 Then
                    NewTextElement.TextStyle.Font = MSApp.ActiveDesignFile.Fonts.Item(SelectAttr.Font)
                End If

				If SelectAttr.THeight > 0 Then
					NewTextElement.TextStyle.Height = SelectAttr.THeight
				End If

				If SelectAttr.TWidth > 0 Then
					NewTextElement.TextStyle.Width = SelectAttr.TWidth
				End If

				If SelectAttr.TSpace > 0 Then
					NewTextElement.TextStyle.CharacterSpacing = SelectAttr.TSpace
				End If

			End If

            NewTextElement.Rewrite()

        Else

            NewTextNode = SelectElement.AsTextNodeElement

            If ChangeAttrFlag = True Then

				' With attribute changes, the node is replaced by one new text element, built with
				' the picked element as template at the node's origin and rotation, added to the
				' model, and then the original is removed.
				NewTextElement = MSApp.CreateTextElement1(SelectElement, SelectKeyword, NewTextNode.Origin, NewTextNode.Rotation)

                Try
                    NewTextElement.TextStyle = SelectTStyle
                Catch ex As System.Exception
                    Beep()
                End Try

                If SelectAttr.Font.Length > 0 Then
                    NewTextElement.TextStyle.Font = MSApp.ActiveDesignFile.Fonts.Item(SelectAttr.Font)
                End If

				If SelectAttr.THeight > 0 Then
					NewTextElement.TextStyle.Height = SelectAttr.THeight
				End If

				If SelectAttr.TWidth > 0 Then
					NewTextElement.TextStyle.Width = SelectAttr.TWidth
				End If

				If SelectAttr.TSpace > 0 Then
					NewTextElement.TextStyle.CharacterSpacing = SelectAttr.TSpace
				End If

                MSApp.ActiveModelReference.AddElement(NewTextElement)
                MSApp.ActiveModelReference.RemoveElement(SelectElement)

            Else

                ' Deleting index 2 each time works because the later lines move up; a four-line
                ' node loops three times and is left with only the keyword line.
                NewTextNode.TextLine(1) = SelectKeyword

                For ListCount = 2 To NewTextNode.TextLinesCount
                    NewTextNode.DeleteTextLine(2)
                Next

                NewTextNode.Rewrite()

            End If

        End If

        View.Redraw()

        ' Restarting the locate lets the user pick the next element without re-running the
        ' command.
        MSApp.CommandState.StartLocate(Me)

    End Sub

    Public Sub Cleanup() Implements MicroStationDGN.ILocateCommandEvents.Cleanup

    End Sub

    Public Sub Dynamics(ByRef Point As MicroStationDGN.Point3d, ByVal View As MicroStationDGN.View, ByVal DrawMode As MicroStationDGN.MsdDrawingMode) Implements MicroStationDGN.ILocateCommandEvents.Dynamics

        ' The picked element is redrawn in the mode MicroStation asks for while the cursor moves.
        SelectElement.Redraw(DrawMode)
    End Sub

    Public Sub LocateFailed() Implements MicroStationDGN.ILocateCommandEvents.LocateFailed

    End Sub

    Public Sub LocateFilter(ByVal Element As MicroStationDGN._Element, ByRef Point As MicroStationDGN.Point3d, ByRef Accepted As Boolean) Implements MicroStationDGN.ILocateCommandEvents.LocateFilter

		SelectElement = Element

		' Elements other than text and text nodes are skipped by restarting the locate, so Accept
		' never sees them.
		If SelectElement.Type <> MicroStationDGN.MsdElementType.msdElementTypeText And SelectElement.Type <> MicroStationDGN.MsdElementType.msdElementTypeTextNode Then
			MSApp.CommandState.StartLocate(Me)
			Exit Sub
		End If

        ' The replacement is done here as soon as a valid element is located, using the last
        ' active view for the redraw.
        Accept(Element, Point, MSApp.CommandState.LastView)

    End Sub

    Public Sub LocateReset() Implements MicroStationDGN.ILocateCommandEvents.LocateReset
        ' A reset ends this command rather than clearing the selection.
        MSApp.CommandState.StartDefaultCommand()
    End Sub

    Public Sub Start() Implements MicroStationDGN.ILocateCommandEvents.Start

        MSApp.ShowCommand("文字置換")
        MSApp.ShowPrompt("文字図形を選択してください")
        MSApp.CommandState.EnableAccuSnap()

    End Sub

End Class
