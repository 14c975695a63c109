' Stand-in for the camera behind OpenCvSharp's VideoCapture(index, api): this machine has no camera.
' Camera 0 "sees" the image files of the folder named by the environment variable SMARTORDER_CAMERA_DIR,
' in name order, one file a second (the last one stays), each decoded by the real OpenCvSharp (Cv2.ImRead)
' and scaled to the frame size. With no folder set (or no image in it) no camera opens.
Imports System.IO
Imports System.Threading

Namespace Global.OpenCvSharp

    Public Class VideoCapture
        Const FramesPerSecond As Integer = 30

        Private ReadOnly files As New List(Of String)
        Private frameCount As Integer = -1
        Private lastGrab As DateTime = DateTime.MinValue

        Public Property FrameWidth As Integer = 640
        Public Property FrameHeight As Integer = 480
        Public Property AutoFocus As Boolean

        Public Sub New(index As Integer, apiPreference As VideoCaptureAPIs)
            Dim folder As String = Environment.GetEnvironmentVariable("SMARTORDER_CAMERA_DIR")
            If 0 <> index OrElse String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Exit Sub
            Dim names As String() = Directory.GetFiles(folder)
            Array.Sort(names, StringComparer.Ordinal)
            For Each name As String In names
                If Cv2.HaveImageReader(name) Then files.Add(name)
            Next
        End Sub

        Public Function IsOpened() As Boolean
            Return 0 < files.Count
        End Function

        ' Gives the camera back: the capture is closed.
        Public Sub Release()
            files.Clear()
        End Sub

        ' Waits for the next frame, as a camera does.
        Public Function Grab() As Boolean
            If Not IsOpened() Then Return False
            Dim wait As TimeSpan = lastGrab.AddMilliseconds(1000 \ FramesPerSecond) - DateTime.Now
            If TimeSpan.Zero < wait Then Thread.Sleep(wait)
            lastGrab = DateTime.Now
            frameCount += 1
            Return True
        End Function

        Public Function Read(image As Mat) As Boolean
            If Not IsOpened() Then Return False
            If 0 > frameCount Then Grab()
            Using picture As Mat = Cv2.ImRead(files(Math.Min(frameCount \ FramesPerSecond, files.Count - 1)), ImreadModes.Color)
                If picture.Empty() Then Return False
                Cv2.Resize(picture, image, New Size(FrameWidth, FrameHeight))
            End Using
            Return True
        End Function
    End Class

End Namespace
