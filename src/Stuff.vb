' Reads a Wavefront-style OBJ text file into lists of vertices, texture coordinates and polygons,
' subdivides large triangles, and writes the mesh back out. Polygons hold only zero-based indices
' into their OBJ's VertexList and UVList, so those lists are shared state and their order matters.
' TesselatePolygons uses GetPolygonLongestEdge to pick triangles and TesselatePolygon to split
' each one, appending new midpoint entries to both lists. Save sorts PolyList in place by group
' and converts indices back to one-based. Numbers are parsed and printed with the invariant
' culture, so '.' is always the decimal separator.
Imports System.IO
Imports System.Globalization


Module Stuff

    Public Function NumToStr(ByVal val As Double) As String
        ' Prints fixed-point with six decimals, so 1.5 becomes "1.500000". Single values are
        ' widened to Double first.
        Return val.ToString("F6", CultureInfo.InvariantCulture)
    End Function

    Public Class OBJ
        Public VertexList As New System.Collections.Generic.List(Of PointF3D)
        Public UVList As New System.Collections.Generic.List(Of UV)
        Public PolyList As New System.Collections.Generic.List(Of Polygon)

        ''' <summary>
        ''' Vertices and UVs are structures, so adding them copies their values, and each polygon is
        ''' cloned. Tesselating the copy therefore leaves this object's lists and polygons
        ''' unchanged.
        ''' </summary>
        Public Function Clone() As OBJ
            Dim NewOBJ As New OBJ
            For Each V In Me.VertexList
                NewOBJ.VertexList.Add(V)
            Next
            For Each uv In UVList
                NewOBJ.UVList.Add(uv)
            Next
            For Each p In Me.PolyList
                NewOBJ.PolyList.Add(p.Clone())
            Next
            Return NewOBJ
        End Function

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Lines are matched by prefix, so lines starting with other keywords, and lines with
        ''' leading whitespace, are skipped. The current group and material carry forward to every
        ''' later face until a new g or usemtl line changes them.
        ''' </summary>
        Public Sub New(ByVal file As String)
            Dim GroupName As String = ""
            Dim Material As String = ""

            Using s As StreamReader = New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read))
                Do Until s.EndOfStream = True
                    Dim line As String = s.ReadLine()
                    If line.StartsWith("v ") Then
                        Dim p As New PointF3D
                        ' RemoveEmptyEntries tolerates repeated spaces, and els(0) is the keyword.
                        ' A line with fewer than three numbers throws, and any extra fields are
                        ' ignored.
                        Dim els As String() = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                        p.X = CSng(Double.Parse(els(1), CultureInfo.InvariantCulture))
                        p.Y = CSng(Double.Parse(els(2), CultureInfo.InvariantCulture))
                        p.Z = CSng(Double.Parse(els(3), CultureInfo.InvariantCulture))
                        VertexList.Add(p)

                    ElseIf line.StartsWith("vt ") Then
                        Dim u As New UV
                        Dim els As String() = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                        u.U = CSng(Double.Parse(els(1), CultureInfo.InvariantCulture))
                        u.V = CSng(Double.Parse(els(2), CultureInfo.InvariantCulture))
                        UVList.Add(u)

                    ElseIf line.StartsWith("f ") Then
                        Dim p As New Polygon
                        Dim els As String() = line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim i As Integer
                        ' v is a structure reused for every corner, and each Add stores a copy of
                        ' its current value.
                        Dim v As PVertex
                        ' Tokens look like "v", "v/vt", "v//vn" or "v/vt/vn", and any normal index
                        ' is dropped. For example, "f 3/7 4/8 5/9" gives VertNum 2,3,4 and UVNum
                        ' 6,7,8.
                        For i = 1 To els.GetUpperBound(0)
                            If els(i) <> "" Then
                                Dim subels() As String = els(i).Split("/"c)
                                v.VertNum = CDbl(subels(0)) - 1
                                If subels.Length > 1 AndAlso subels(1) <> "" Then
                                    v.UVNum = CDbl(subels(1)) - 1
                                Else
                                    ' With no texture index, as in "v" or "v//vn", the corner
                                    ' points at the first UV entry, and Save writes it back as
                                    ' "/1".
                                    v.UVNum = 0
                                End If
                                p.Vertices.Add(v)
                            End If
                        Next
                        p.GroupName = GroupName
                        p.Material = Material
                        PolyList.Add(p)

                    ElseIf line.StartsWith("g ") Then
                        ' Everything after "g " is kept as the name, including any trailing
                        ' spaces.
                        GroupName = line.Substring(2)
                    ElseIf line.StartsWith("usemtl ") Then
                        ' Seven is the length of "usemtl ".
                        Material = line.Substring(7)
                    End If
                Loop
            End Using
        End Sub

        Public Sub Save(ByVal file As String)
            ' Sorting makes each group's polygons contiguous, which the run logic below needs.
            ' List.Sort is not stable, so order within a group, and thus how often usemtl repeats,
            ' can change.
            PolyList.Sort(Function(x, y) x.GroupName.CompareTo(y.GroupName))

            Dim s As New StreamWriter(file)
            ' Lines always end with LF, whatever the platform.
            s.NewLine = vbLf
            For Each p In VertexList
                s.WriteLine("v " + NumToStr(p.X) + " " + NumToStr(p.Y) + " " + NumToStr(p.Z))
            Next
            s.WriteLine()
            For Each uv In Me.UVList
                s.WriteLine("vt " + NumToStr(uv.U) + " " + NumToStr(uv.V))
            Next
            s.WriteLine()
            For i = 0 To PolyList.Count - 1
                Dim p As Polygon = PolyList(i)
                ' The g line is written once for each run of one group, and a usemtl line again
                ' wherever the material changes within that run.
                If i = 0 OrElse (p.GroupName <> PolyList(i - 1).GroupName) Then
                    s.WriteLine("g " + p.GroupName)
                    s.WriteLine("usemtl " + p.Material)
                ElseIf p.Material <> PolyList(i - 1).Material Then
                    s.WriteLine("usemtl " + p.Material)
                End If
                s.Write("f")
                For Each v In p.Vertices
                    ' Indices go back to one-based and always include a UV index. For example,
                    ' VertNum 2 and UVNum 6 are written as " 3/7".
                    s.Write(" " + CStr(v.VertNum + 1) + "/" + CStr(v.UVNum + 1))
                Next
                s.WriteLine()
            Next
            s.Close()
        End Sub

        ''' <summary>
        ''' Walks the corners in order, and Mod pairs the last corner with the first to close the
        ''' loop. For corners (0,0,0), (3,0,0) and (0,4,0) the edges are 3, 5 and 4, so it returns
        ''' 5. A polygon with no corners returns 0.
        ''' </summary>
        Public Function GetPolygonLongestEdge(ByVal p As Integer) As Single
            Dim pl As Polygon = Me.PolyList(p)
            Dim l As Single = 0
            For i = 0 To pl.Vertices.Count - 1
                Dim d = PointF3D.Distance(Me.VertexList(pl.Vertices(i).VertNum), Me.VertexList(pl.Vertices((i + 1) Mod pl.Vertices.Count).VertNum))
                If (d > l) Then
                    l = d
                End If
            Next
            Return l
        End Function

        ''' <summary>
        ''' Only triangles whose longest edge is at least minSize are split, and other polygons are
        ''' never touched. The count is captured before each pass, so the three triangles appended
        ''' by a split are examined only in the next pass. For a 3-4-5 triangle with minSize 2 and
        ''' two iterations, pass one gives four triangles with edges 1.5, 2 and 2.5, and pass two
        ''' splits all four into 16.
        ''' </summary>
        Public Sub TesselatePolygons(ByVal minSize As Single, ByVal iterations As Integer)
            For iter = 1 To iterations
                Dim len As Integer = Me.PolyList.Count
                For p = 0 To len - 1
                    If PolyList(p).Vertices.Count = 3 AndAlso GetPolygonLongestEdge(p) >= minSize Then
                        TesselatePolygon(p)
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Splits triangle p into three corner triangles and a centre triangle joined at the edge
        ''' midpoints. Only the first three corners are read. Each call appends three vertices and
        ''' three UVs and never reuses existing ones, so neighbouring triangles get separate
        ''' midpoint vertices on a shared edge.
        ''' </summary>
        Public Sub TesselatePolygon(ByVal p As Integer)
            Dim pol As Polygon = Me.PolyList(p)

            Dim v1 As Integer = pol.Vertices(0).VertNum
            Dim v2 As Integer = pol.Vertices(1).VertNum
            Dim v3 As Integer = pol.Vertices(2).VertNum

            Dim pt1 As PointF3D = Me.VertexList(v1)
            Dim pt2 As PointF3D = Me.VertexList(v2)
            Dim pt3 As PointF3D = Me.VertexList(v3)

            Dim p12 As Integer = AddVert(PointF3D.Avg(pt1, pt2))
            Dim p23 As Integer = AddVert(PointF3D.Avg(pt2, pt3))
            Dim p31 As Integer = AddVert(PointF3D.Avg(pt3, pt1))

            Dim uv_1 As Integer = pol.Vertices(0).UVNum
            Dim uv_2 As Integer = pol.Vertices(1).UVNum
            Dim uv_3 As Integer = pol.Vertices(2).UVNum

            ' UVs are averaged the same way as positions, so texture coordinates stay linearly
            ' interpolated across the new triangles.
            Dim uv1 As UV = Me.UVList(pol.Vertices(0).UVNum)
            Dim uv2 As UV = Me.UVList(pol.Vertices(1).UVNum)
            Dim uv3 As UV = Me.UVList(pol.Vertices(2).UVNum)

            Dim uv12 As Integer = AddUV(UV.Avg(uv1, uv2))
            Dim uv23 As Integer = AddUV(UV.Avg(uv2, uv3))
            Dim uv31 As Integer = AddUV(UV.Avg(uv3, uv1))

            Dim p1 As New Polygon
            Dim p2 As New Polygon
            Dim p3 As New Polygon
            Dim p4 As New Polygon

            p1.GroupName = pol.GroupName
            p1.Material = pol.Material
            ' Each corner triangle runs from an original corner through the midpoints toward the
            ' next and previous corners, keeping the v1, v2, v3 winding. p4's order is a rotation
            ' of p12, p23, p31, so it keeps the same winding too.
            p1.AddVert(v1, uv_1)
            p1.AddVert(p12, uv12)
            p1.AddVert(p31, uv31)

            p2.GroupName = pol.GroupName
            p2.Material = pol.Material
            p2.AddVert(p12, uv12)
            p2.AddVert(v2, uv_2)
            p2.AddVert(p23, uv23)

            p3.GroupName = pol.GroupName
            p3.Material = pol.Material
            p3.AddVert(p31, uv31)
            p3.AddVert(p23, uv23)
            p3.AddVert(v3, uv_3)

            p4.GroupName = pol.GroupName
            p4.Material = pol.Material
            p4.AddVert(p31, uv31)
            p4.AddVert(p12, uv12)
            p4.AddVert(p23, uv23)

            ' The first child overwrites index p so that index stays valid for the caller, and the
            ' other three go at the end, where TesselatePolygons' captured count keeps them out of
            ' the current pass.
            Me.PolyList(p) = p1
            Me.PolyList.Add(p2)
            Me.PolyList.Add(p3)
            Me.PolyList.Add(p4)
        End Sub

        ''' <summary>
        ''' Always appends without looking for duplicates and returns the new zero-based index.
        ''' </summary>
        Function AddVert(ByVal v As PointF3D) As Integer
            Me.VertexList.Add(v)
            Return VertexList.Count - 1
        End Function

        Function AddUV(ByVal uv As UV) As Integer
            Me.UVList.Add(uv)
            Return UVList.Count - 1
        End Function

    End Class

    ''' <summary>
    ''' Holds an ordered list of corners whose indices refer to the owning OBJ's vertex and UV
    ''' lists, along with the group and material it belongs to.
    ''' </summary>
    Public Class Polygon
        Public Vertices As New System.Collections.Generic.List(Of PVertex)
        Public GroupName As String
        Public Material As String

        Public Sub AddVert(ByVal VertNum As Integer, ByVal UVNum As Integer)
            Me.Vertices.Add(New PVertex() With {.VertNum = VertNum, .UVNum = UVNum})
        End Sub

        ''' <summary>
        ''' Corners are structures, so the new list holds independent copies.
        ''' </summary>
        Public Function Clone() As Polygon
            Dim p As New Polygon
            p.GroupName = Me.GroupName
            p.Material = Me.Material
            For Each v In Me.Vertices
                p.Vertices.Add(v)
            Next
            Return p
        End Function
    End Class

    Public Structure UV
        Public U As Single
        Public V As Single

        Public Sub New(ByVal _u As Single, ByVal _v As Single)
            Me.U = _u
            Me.V = _v
        End Sub

        Public Shared Function Avg(ByVal uv1 As UV, ByVal uv2 As UV) As UV
            Return New UV((uv1.U + uv2.U) / 2, (uv1.V + uv2.V) / 2)
        End Function
    End Structure

    Public Structure PointF3D
        Public X As Single
        Public Y As Single
        Public Z As Single

        Public Sub New(ByVal _x As Single, ByVal _y As Single, ByVal _z As Single)
            Me.X = _x
            Me.Y = _y
            Me.Z = _z
        End Sub

        Public Shared Operator =(ByVal lhs As PointF3D, ByVal rhs As PointF3D) As Boolean
            ' Components are compared with exact floating-point equality, so points that differ
            ' only by rounding are unequal.
            Return lhs.X = rhs.X And lhs.Y = rhs.Y And lhs.Z = rhs.Z
        End Operator

        Public Shared Operator <>(ByVal lhs As PointF3D, ByVal rhs As PointF3D) As Boolean
            Return Not (lhs = rhs)
        End Operator

        Public Shared Operator *(ByVal lhs As PointF3D, ByVal rhs As Single) As PointF3D
            Return New PointF3D(lhs.X * rhs, lhs.Y * rhs, lhs.Z * rhs)
        End Operator

        Public Shared Operator /(ByVal lhs As PointF3D, ByVal rhs As Single) As PointF3D
            Return New PointF3D(lhs.X / rhs, lhs.Y / rhs, lhs.Z / rhs)
        End Operator

        Public Shared Operator +(ByVal lhs As PointF3D, ByVal rhs As PointF3D) As PointF3D
            Return New PointF3D(lhs.X + rhs.X, lhs.Y + rhs.Y, lhs.Z + rhs.Z)
        End Operator

        Public Shared Function Distance(ByVal p1 As PointF3D, ByVal p2 As PointF3D) As Single
            ' The ^ operator yields a Double, so the sum is computed in Double and narrowed to
            ' Single on return.
            Return Math.Sqrt((p1.X - p2.X) ^ 2 + (p1.Y - p2.Y) ^ 2 + (p1.Z - p2.Z) ^ 2)
        End Function

        Public Shared Function Avg(ByVal p1 As PointF3D, ByVal p2 As PointF3D) As PointF3D
            ' For example, (0,0,0) and (3,4,0) give (1.5,2,0).
            Return (p1 + p2) / 2
        End Function

    End Structure

    ''' <summary>
    ''' Zero-based indices into VertexList and UVList, one less than the numbers written in the
    ''' file.
    ''' </summary>
    Public Structure PVertex
        Public VertNum As Integer
        Public UVNum As Integer
    End Structure

End Module
