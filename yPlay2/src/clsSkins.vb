' Loads every skin found in the application's skins folder and serves its bar bitmap and icons. A
' skin is named by a file prefix and read from two bitmaps: prefix & "Bar.bmp" and prefix &
' "PlayIcons.bmp". clsSkin slices the icon strip into 13 large and 13 small bitmaps, and clsSkins
' keeps the loaded skins keyed by prefix. Icons can be looked up by prefix, or on the current skin
' by index or name. LoadSkins must run before SetCurrentSkin, and SetCurrentSkin before any lookup
' that has no prefix, or cCurrent is Nothing.
Imports SJVars

Public Class clsSkins
    Private colSkins As New Collection
    Private cCurrent As clsSkin

    ReadOnly Property Bar As Bitmap
        Get
            Bar = cCurrent.Bar
        End Get
    End Property

    Public Sub LoadSkins()
        colSkins.Clear()
        Dim colF As Collection = SkinFiles()
        Dim s As String
        Dim c As clsSkin

        ' A prefix whose bitmaps fail to load is left out, so a later lookup by that prefix
        ' throws.
        For Each s In colF
            c = New clsSkin
            If (c.Load(s)) Then
                colSkins.Add(c, s)
            End If
        Next
    End Sub

    Function SkinFiles() As Collection
        ' Returns the names of skin prefixes
        Dim colRet As New Collection
        Dim col As New Collection
        Dim s As String
        Dim i As Integer

        cFile.FillFiles(Spacejock.App.Path & "\skins", "*.bmp", col)
        ' Walks backwards so that removing item i does not shift the items not yet visited.
        For i = col.Count To 1 Step -1
            s = col(i)
            If Not (s.ToLower.EndsWith("bar.bmp")) Then
                col.Remove(i)
            End If
        Next
        For Each s In col
            ' CompareMethod.Text makes the match case-insensitive, so "BlueBar.bmp" and
            ' "bluebar.bmp" both give "Blue"; every occurrence is removed.
            colRet.Add(Replace(s, "bar.bmp", "", , , CompareMethod.Text))
        Next

        Return colRet
    End Function

    Default ReadOnly Property LargeIcon(Prefix As String, IconIdx As Integer) As Bitmap
        Get
            ' Item with a String argument looks the skin up by key.
            LargeIcon = DirectCast(colSkins.Item(Prefix), clsSkin).LargeIcon(IconIdx)
        End Get
    End Property

    ReadOnly Property SmallIcon(Prefix As String, IconIdx As Integer) As Bitmap
        Get
            SmallIcon = DirectCast(colSkins.Item(Prefix), clsSkin).SmallIcon(IconIdx)
        End Get
    End Property

    Default ReadOnly Property LargeIcon(IconIdx As Integer) As Bitmap
        Get
            ' Collection indexes are 1-based, so icon i from clsSkin.Load is at index i + 1.
            LargeIcon = cCurrent.LargeIcon(IconIdx)
        End Get
    End Property

    ReadOnly Property SmallIcon(IconIdx As Integer) As Bitmap
        Get
            SmallIcon = cCurrent.SmallIcon(IconIdx)
        End Get
    End Property

    Default ReadOnly Property LargeIcon(name As String) As Bitmap
        Get
            LargeIcon = cCurrent.LargeIcon(name)
        End Get
    End Property

    ReadOnly Property SmallIcon(name As String) As Bitmap
        Get
            SmallIcon = cCurrent.SmallIcon(name)
        End Get
    End Property

    Sub SetCurrentSkin(Prefix As String)
        cCurrent = DirectCast(colSkins.Item(Prefix), clsSkin)
    End Sub
End Class

Public Class clsSkin
    ' Holds the data for one skin, which consists of a large and a
    ' small icon
    Const BarSuffix As String = "Bar.bmp"
    Const IconsSuffix As String = "PlayIcons.bmp"

    ''' <summary>
    ''' The size of one large icon cell in the icon strip; cell i starts at x = i * Width.
    ''' </summary>
    Const Width As Integer = 20
    Const Height As Integer = 22
    Const SmlWidth As Integer = 15
    Const SmlHeight As Integer = 16

    Private colSmallIcons As New Collection
    Private colLargeIcons As New Collection
    Private mvarBar As Bitmap

    Public Function Load(Prefix As String) As Boolean
        ' Load the skin whose prefix is given
        Dim ret As Boolean = False
        Dim bmpIcons As Bitmap
        Dim rLg As Rectangle
        Dim rSml As Rectangle

        ' Clearing first lets Load be called again to replace the skin's icons.
        colSmallIcons.Clear()
        colLargeIcons.Clear()
        Try
            mvarBar = New Bitmap(Spacejock.App.Path & "\Skins\" & Prefix & BarSuffix)
            bmpIcons = New Bitmap(Spacejock.App.Path & "\Skins\" & Prefix & IconsSuffix)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
            ' Returns False without slicing any icons if either bitmap cannot be opened.
            Exit Function
        End Try

        rLg = New Rectangle(0, 0, Width, Height)
        rSml = New Rectangle(0, 0, SmlWidth, SmlHeight)

        Try
            Dim i As Integer
            Dim iconB As Bitmap
            Dim iconS As Bitmap

            ' Thirteen cells, 0 to 12, so the strip must be at least 13 * 20 = 260 pixels wide;
            ' for example, i = 3 reads x 60 to 79.
            For i = 0 To 12
                iconB = New Bitmap(Width, Height)
                Dim gBig As Graphics = Graphics.FromImage(iconB)
                gBig.DrawImage(bmpIcons, rLg, New Rectangle((i) * Width, 0, Width, Height), GraphicsUnit.Pixel)
                gBig.Dispose()
                colLargeIcons.Add(iconB, IconNames(i))

                iconS = New Bitmap(SmlWidth, SmlHeight)
                Dim gSml As Graphics = Graphics.FromImage(iconS)
                ' The same 20x22 source cell is scaled down into the 15x16 small icon.
                gSml.DrawImage(bmpIcons, rSml, New Rectangle((i) * Width, 0, Width, Height), GraphicsUnit.Pixel)
                gSml.Dispose()
                colSmallIcons.Add(iconS, IconNames(i))
            Next i
            ret = True
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        ' The icons were drawn into their own bitmaps, so the source strip can be released.
        bmpIcons.Dispose()
        Return ret
    End Function


    ReadOnly Property Bar As Bitmap
        Get
            Bar = mvarBar
        End Get
    End Property

    Default ReadOnly Property SmallIcon(Name As String) As Bitmap
        Get
            SmallIcon = DirectCast(colSmallIcons.Item(Name), Bitmap)
        End Get
    End Property

    Default ReadOnly Property SmallIcon(Index As Integer) As Bitmap
        Get
            SmallIcon = DirectCast(colSmallIcons.Item(Index), Bitmap)
        End Get
    End Property

    ReadOnly Property LargeIcon(Name As String) As Bitmap
        Get
            LargeIcon = DirectCast(colLargeIcons.Item(Name), Bitmap)
        End Get
    End Property

    ReadOnly Property LargeIcon(Index As Integer) As Bitmap
        Get
            LargeIcon = DirectCast(colLargeIcons.Item(Index), Bitmap)
        End Get
    End Property


End Class
