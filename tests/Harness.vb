Imports System.IO
Imports System.Reflection
Imports MicroStationDGN

''' <summary>Starts the tool's window as the program does, against a fresh copy of the sample design file.</summary>
Public Class Harness
    Implements IDisposable

    Private Shared ReadOnly Dir As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared ReadOnly Settings As Byte() = File.ReadAllBytes(Path.Combine(Dir, "settings.xml"))
    Public ReadOnly DesignFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".dgn.xml")
    Public ReadOnly Form As PD_Hanko.Main

    Public Sub New(Optional ByVal settingsXml As String = Nothing)
        File.Copy(Path.Combine(Dir, "sample.dgn.xml"), DesignFile)
        If settingsXml Is Nothing Then
            File.WriteAllBytes(SettingsFile, Settings)
        Else
            File.WriteAllText(SettingsFile, settingsXml, Text.Encoding.GetEncoding("Shift-JIS"))
        End If
        PD_Hanko.My.MySettings.Default.Reset()
        Environment.SetEnvironmentVariable(MicroStationDGN.Application.DesignFileVariable, DesignFile)
        Form = New PD_Hanko.Main
        Form.Show()
    End Sub

    ''' <summary>A settings.xml holding one category per name, with the given level and colour and one keyword each.</summary>
    Public Shared Function SettingsXml(ByVal ParamArray categories As String()) As String
        Return "<?xml version=""1.0"" encoding=""Shift_JIS""?><root>" & String.Concat(categories.Select(Function(c) _
            "<category><name>" & c & "</name><keyword><item>" & c & "1</item><item>" & c & "2</item></keyword><attribute>" &
            "<level>Text</level><color>" & c.Length & "</color><lstyle/><weight/><tstyle>Small</tstyle><font/><theight/><twidth/><tspace/>" &
            "<angle/><dlevel/><dcolor/><dlstyle/><dweight/></attribute></category>")) & "</root>"
    End Function

    Public Shared ReadOnly Property SettingsFile As String
        Get
            Return Path.Combine(Dir, "settings.xml")
        End Get
    End Property

    Public ReadOnly Property App As MicroStationDGN.Application
        Get
            Return Form.GetType().GetField("_MSApp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
        End Get
    End Property

    ''' <summary>A left click in the stand-in's view at X, Y.</summary>
    Public Sub Click(ByVal x As Double, ByVal y As Double)
        App.CommandState.LastView.DataPoint(New Point3d With {.X = x, .Y = y})
    End Sub

    ''' <summary>Moves the mouse in the stand-in's view to X, Y and returns the first element the command previews there.</summary>
    Public Function Preview(ByVal x As Double, ByVal y As Double) As Element
        Dim view = App.CommandState.LastView
        view.GetType().GetMethod("MoveTo", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, {New Point3d With {.X = x, .Y = y}})
        Return DirectCast(view.GetType().GetField("Temporary", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(view), List(Of Element))(0)
    End Function

    ''' <summary>The model as the stand-in wrote it to the design file.</summary>
    Public Function Model() As List(Of XElement)
        Return XDocument.Load(DesignFile).Root.Element("model").Elements().ToList()
    End Function

    ''' <summary>Chooses the keyword, as a click on it in the list does.</summary>
    Public Sub Choose(ByVal index As Integer)
        Form.lvKeyword.SelectedItems.Clear()
        Form.lvKeyword.Items(index).Selected = True
    End Sub

    ''' <summary>Answers the next message box with OK, as a user's click does.</summary>
    Public Shared Sub AnswerNextMessageBox(ByVal log As List(Of String))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.Modal Then
                                       log.Add(f.Text)
                                       t.Dispose()
                                       f.Controls.OfType(Of Button)().OrderBy(Function(b) b.DialogResult <> DialogResult.OK).First().PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        File.WriteAllBytes(SettingsFile, Settings)
        App.Quit()
        File.Delete(DesignFile)
    End Sub
End Class
