Imports System.IO
Imports System.Reflection
Imports SJVars.clsShared

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a data folder and a music folder of their own, silent MP3 files made on the
''' spot, and the main form started as the program starts it.
''' </summary>
Module TestSupport

    ''' <summary>
    ''' A silent MPEG-1 Layer III file (128 kbps, 44.1 kHz) of about Seconds seconds.
    ''' </summary>
    Function MakeMp3(ByVal Filename As String, Optional ByVal Seconds As Double = 1) As String
        Dim frame(416) As Byte
        frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H44
        Using fs As FileStream = File.Create(Filename)
            For i As Integer = 1 To CInt(Math.Ceiling(Seconds * 16000 / 417))
                fs.Write(frame, 0, frame.Length)
            Next
        End Using
        Return Filename
    End Function

    Sub TagMp3(ByVal Filename As String, ByVal Artist As String, ByVal Title As String, Optional ByVal Album As String = "", Optional ByVal Track As UInteger = 0)
        Using f As TagLib.File = TagLib.File.Create(Filename)
            f.Tag.Performers = {Artist}
            f.Tag.Title = Title
            f.Tag.Album = Album
            f.Tag.Track = Track
            f.Save()
        End Using
    End Sub

    ''' <summary>
    ''' A new data folder whose settings name a new music folder holding the named files, made as
    ''' one-second MP3s. Gives the music folder.
    ''' </summary>
    Function NewSetup(ParamArray Names() As String) As String
        Dim sRoot As String = Path.Combine(Path.GetTempPath, "yPlay2Tests", Guid.NewGuid.ToString("N"))
        Dim sMusic As String = Path.Combine(sRoot, "music")
        DATAPATH = Path.Combine(sRoot, "data")
        Directory.CreateDirectory(DATAPATH)
        Directory.CreateDirectory(sMusic)
        File.WriteAllText(Path.Combine(DATAPATH, "yPlay2Settings.txt"), "MusicPath" & vbTab & sMusic & vbLf)
        cSettings.LoadSettings(Path.Combine(DATAPATH, "yPlay2Settings.txt"))
        For Each sName As String In Names
            MakeMp3(Path.Combine(sMusic, sName))
        Next
        Return sMusic
    End Function

    ''' <summary>
    ''' The main form, loaded and shown.
    ''' </summary>
    Function StartForm() As frmMain
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Lets the program work until Done holds, for at most Seconds.
    ''' </summary>
    Sub WaitFor(ByVal Done As Func(Of Boolean), Optional ByVal Seconds As Double = 10)
        Dim sw As Stopwatch = Stopwatch.StartNew
        Do Until Done() OrElse sw.Elapsed.TotalSeconds > Seconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(Done(), "timed out")
    End Sub

    ''' <summary>
    ''' Raises a control's event as Windows Forms does, through its protected On... method.
    ''' </summary>
    Sub Raise(ByVal Target As Object, ByVal OnMethod As String, ByVal e As EventArgs)
        Target.GetType.GetMethod(OnMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(Target, {e})
    End Sub

    Sub LeftClick(ByVal Target As Control, ByVal X As Integer, ByVal Y As Integer)
        Raise(Target, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0))
    End Sub

    ''' <summary>
    ''' A private field of an object.
    ''' </summary>
    Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        Return Owner.GetType.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Owner)
    End Function

    Function Names(ByVal List As ListView) As String()
        Return List.Items.Cast(Of ListViewItem).Select(Function(lvi) lvi.Text).ToArray
    End Function

    Sub SelectOnly(ByVal f As frmMain, ParamArray Texts() As String)
        For Each lvi As ListViewItem In f.ListFiles.Items
            lvi.Selected = Texts.Contains(lvi.Text)
        Next
    End Sub

End Module
