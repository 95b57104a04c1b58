Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Xunit

Public Class StuffTests

    ''' <summary>
    ''' Writes the OBJ text to a new temporary file and returns its path, because the Stuff.OBJ
    ''' constructor is given a file path.
    ''' </summary>
    Private Shared Function WriteObj(ByVal text As String) As String
        Dim file As String = Path.GetTempFileName()
        System.IO.File.WriteAllText(file, text)
        Return file
    End Function

    ' One triangle whose longest edge, from (0,0,0) to (8,0,0), is 8.
    Private Const Triangle As String = "v 0 0 0" & vbLf & "v 8 0 0" & vbLf & "v 4 4 0" & vbLf &
        "vt 0 0" & vbLf & "vt 1 0" & vbLf & "vt 0.5 1" & vbLf & "g body" & vbLf & "usemtl red" & vbLf & "f 1/1 2/2 3/3" & vbLf

    <Fact>
    Public Sub OpenReadsCountsGroupsAndZeroBasedIndices()
        ' The file's indices are one-based, but the asserts expect zero-based ones: "4/2/1" reads
        ' as VertNum 3 and UVNum 1. A face with no UV reference reads UVNum as 0, and a face
        ' before any "g" line gets an empty group name.
        Dim o As New Stuff.OBJ(WriteObj("v 0 0 0" & vbLf & "v 1.5 0 0" & vbLf & "v 0 1 0" & vbLf & "v 1 1 0" & vbLf &
            "vt 0 0" & vbLf & "vt 1 0" & vbLf & "f 1 2 3" & vbLf & "g lid" & vbLf & "usemtl blue" & vbLf & "f 4/2/1 3/1 2/2" & vbLf))
        Assert.Equal(4, o.VertexList.Count)
        Assert.Equal(2, o.UVList.Count)
        Assert.Equal(2, o.PolyList.Count)
        Assert.Equal(1.5F, o.VertexList(1).X)
        Assert.Equal("", o.PolyList(0).GroupName)
        Assert.Equal(0, o.PolyList(0).Vertices(1).UVNum)
        Assert.Equal("lid", o.PolyList(1).GroupName)
        Assert.Equal("blue", o.PolyList(1).Material)
        Assert.Equal(3, o.PolyList(1).Vertices(0).VertNum)
        Assert.Equal(1, o.PolyList(1).Vertices(0).UVNum)
    End Sub

    <Fact>
    Public Sub TesselateSplitsTheCloneAndLeavesTheOriginal()
        Dim orig As New Stuff.OBJ(WriteObj(Triangle))
        Dim processed As Stuff.OBJ = orig.Clone
        ' Two passes over one triangle give 1→4→16 polygons. Vertices grow 3 + 3 + 4×3 = 18, so
        ' each split adds three midpoints of its own instead of sharing them with neighbours, and
        ' the UV list grows in step.
        processed.TesselatePolygons(1, 2)
        Assert.Equal(16, processed.PolyList.Count)
        Assert.Equal(18, processed.VertexList.Count)
        Assert.Equal(18, processed.UVList.Count)
        ' The counts and indices on orig must stay the same, so Clone has to copy the lists and
        ' polygons rather than share them.
        Assert.Equal(1, orig.PolyList.Count)
        Assert.Equal(3, orig.VertexList.Count)
        Assert.Equal(3, orig.UVList.Count)
        Assert.Equal(1, orig.PolyList(0).Vertices(1).VertNum)
    End Sub

    <Fact>
    Public Sub SaveWritesSortedGroupsAndOneBasedIndices()
        Dim o As New Stuff.OBJ(WriteObj("v 0 0 0" & vbLf & "v 1.5 0 0" & vbLf & "v 0 1 0" & vbLf & "vt 0 0.25" & vbLf &
            "g b" & vbLf & "usemtl m1" & vbLf & "f 1/1 2/1 3/1" & vbLf & "g a" & vbLf & "usemtl m2" & vbLf & "f 3 2 1" & vbLf &
            "g b" & vbLf & "usemtl m3" & vbLf & "f 2/1 3/1 1/1" & vbLf))
        Dim file As String = Path.GetTempFileName()
        o.Save(file)
        ' Expected output: numbers with six decimals, a blank line after the vertex block and
        ' after the UV block, groups sorted by name, one "g" line per group, "usemtl" repeated
        ' when the material changes, and one-based indices. The UV-less face is written with /1
        ' because UVNum 0 plus one is 1.
        Assert.Equal("v 0.000000 0.000000 0.000000" & vbLf & "v 1.500000 0.000000 0.000000" & vbLf & "v 0.000000 1.000000 0.000000" & vbLf & vbLf &
            "vt 0.000000 0.250000" & vbLf & vbLf &
            "g a" & vbLf & "usemtl m2" & vbLf & "f 3/1 2/1 1/1" & vbLf &
            "g b" & vbLf & "usemtl m1" & vbLf & "f 1/1 2/1 3/1" & vbLf & "usemtl m3" & vbLf & "f 2/1 3/1 1/1" & vbLf, System.IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub PassesStopBelowMinSizeAndSkipNonTriangles()
        ' The extra vertex (0,20,0) makes the fourth face a quad, which is expected to stay
        ' untouched.
        Dim o As New Stuff.OBJ(WriteObj(Triangle & "v 0 20 0" & vbLf & "f 1/1 2/2 3/3 4/1" & vbLf))
        o.TesselatePolygons(1, 10)
        ' Edges go 8, 4, 2, 1, 0.5: four passes split the triangle, the quad stays whole.
        Assert.Equal(4 ^ 4 + 1, o.PolyList.Count)
        ' The quad stays at index 1, so the triangle's first child replaces it at index 0 and the
        ' other children are appended.
        Assert.Equal(4, o.PolyList(1).Vertices.Count)
    End Sub

    <Fact>
    Public Sub SplitKeepsCornersMidpointsAndGroup()
        Dim o As New Stuff.OBJ(WriteObj(Triangle))
        o.TesselatePolygon(0)
        Assert.Equal(4, o.PolyList.Count)
        Dim corner As Stuff.Polygon = o.PolyList(0)
        ' New vertices are appended as 3 = mid(0,1), 4 = mid(1,2), 5 = mid(2,0). The corner
        ' triangle is 0, 3, 5, and UV indices match vertex indices.
        Assert.Equal({0, 3, 5}, corner.Vertices.Select(Function(v) v.VertNum))
        Assert.Equal({0, 3, 5}, corner.Vertices.Select(Function(v) v.UVNum))
        Assert.Equal({5, 3, 4}, o.PolyList(3).Vertices.Select(Function(v) v.VertNum))
        Assert.True(o.VertexList(3) = New Stuff.PointF3D(4, 0, 0))
        Assert.Equal(0.5F, o.UVList(3).U)
        Assert.Equal("body", o.PolyList(2).GroupName)
        Assert.Equal("red", o.PolyList(2).Material)
    End Sub

    <Fact>
    Public Sub LongestEdgeIncludesTheClosingEdge()
        ' The edges measure 3, 4 and √34 ≈ 5.83, and only the closing edge from (0,0,9) back to
        ' (0,0,0) reaches 9.
        Dim o As New Stuff.OBJ(WriteObj("v 0 0 0" & vbLf & "v 3 0 0" & vbLf & "v 3 0 4" & vbLf & "v 0 0 9" & vbLf & "f 1 2 3 4" & vbLf))
        Assert.Equal(9.0F, o.GetPolygonLongestEdge(0))
    End Sub

    <Fact>
    Public Sub NumbersUseADotWhateverTheCulture()
        Dim old As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' German formatting uses a comma as its decimal separator, so this checks that parsing and
        ' NumToStr still use a dot. The Finally block restores the culture so other tests on the
        ' thread are unaffected.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            Dim o As New Stuff.OBJ(WriteObj("v 1.5 0 0" & vbLf & "vt 0.25 1" & vbLf))
            Assert.Equal(1.5F, o.VertexList(0).X)
            Assert.Equal("0.250000", Stuff.NumToStr(o.UVList(0).U))
        Finally
            Thread.CurrentThread.CurrentCulture = old
        End Try
    End Sub

End Class
