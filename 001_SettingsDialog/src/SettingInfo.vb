''' <summary>
''' Maps encoded settings property names to structured entries and back. LoadData splits a name into
''' category, optional type tag, display name and sort number. It then reads the current value from
''' My.Settings under TrueName, which rebuilds the same encoded key. SettingInfoCollection holds the
''' entries and returns them by exact or prefix category, sorted by SortIndex when any entry carries
''' one. It also lists distinct main/sub category pairs and writes values back by encoded name.
''' </summary>
Public Class SettingInfo

    Private _Name As String

    ''' <summary>
    ''' Stays Nothing when the encoded name has no ___type___ section, and TrueName then leaves that
    ''' section out.
    ''' </summary>
    Private _ModType As String = Nothing

    Private _Category As String

    ''' <summary>
    ''' A value of -1 means the name carried no sort number.
    ''' </summary>
    Private _Sort As Integer

    Private _Value As Object

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Public Property UserType() As String
        Get
            Return _ModType
        End Get
        Set(ByVal Value As String)
            _ModType = Value
        End Set
    End Property

    Public ReadOnly Property Category() As String
        Get
            Return _Category
        End Get
    End Property

    ''' <summary>
    ''' Joins the segments with dots, so {"Display","Colors"} gives "Display.Colors".
    ''' </summary>
    Public Sub SetCategory(ByVal values() As String)
        _Category = implode(".", values)
    End Sub

    Public Sub SetCategory(ByVal value As String)
        _Category = value
    End Sub

    ''' <summary>
    ''' Appends the separator after every item, then strips trailing separator characters. Only the
    ''' first character of chr is used for trimming, and trailing empty items disappear along with
    ''' it.
    ''' </summary>
    Private Function implode(ByVal chr As String, ByVal values() As String) As String
        Dim result As String = Nothing
        Dim item As String
        For Each item In values
            result = result + item + chr
        Next
        result = result.TrimEnd(CType(chr, Char))
        Return result
    End Function

    ''' <summary>
    ''' Worked example: "Display_Colors___Color___Back__Color_2" yields type "Color" and becomes
    ''' "Display_Colors_Back Color_2". That gives sort 2, name "Back Color" and category
    ''' "Display.Colors".
    ''' </summary>
    Public Sub LoadData(ByVal str As String)
        Dim cat As String

        Dim Start As Integer
        Dim [End] As Integer

        Dim modType As String = Nothing
        Start = str.IndexOf("___")
        [End] = str.LastIndexOf("___")
        ' The type section is taken only when two distinct ___ markers have text between them and
        ' the last marker does not end the string. Otherwise any ___ is simply deleted below.
        If Start < [End] And Start + 3 <> [End] And [End] <> str.Length - 3 Then
            modType = str.Substring(Start + 3, [End] - (Start + 3))
            str = str.Substring(0, Start) + "_" + str.Substring([End] + 3)
        End If

        str = str.Replace("___", "")
        ' Double underscores encode spaces. This must run after the ___ removal so that a triple
        ' is not read as a space plus an underscore.
        str = str.Replace("__", " ")

        ' A trailing all-digit segment is the sort number. Without one, SortIndex is -1 and the
        ' last segment is the name.
        If MyNumeric(str.Substring(str.LastIndexOf("_") + 1)) Then
            _Sort = Integer.Parse(str.Substring(str.LastIndexOf("_") + 1))
            str = str.Substring(0, str.LastIndexOf("_"))

        Else
            _Sort = -1
        End If

        _Name = str.Substring(str.LastIndexOf("_") + 1)
        _ModType = modType

        ' Everything before the name is the category. Each underscore marks a level, and the
        ' levels are stored dotted.
        cat = str.Substring(0, str.LastIndexOf("_"))
        SetCategory(cat.Split("_"c))

        ' The key is rebuilt from the parsed parts, so the lookup hits only when TrueName
        ' reproduces the original name.
        _Value = My.Settings(TrueName)
    End Sub

    ''' <summary>
    ''' True when every character is an ASCII digit. Signs and separators are not accepted.
    ''' </summary>
    Private Function MyNumeric(ByVal val As String) As Boolean
        Dim arr As String() = {"1", "2", "3", "4", "5", "6", "7", "8", "9", "0"}
        For t As Integer = 0 To val.Length - 1
            If Array.IndexOf(arr, val.Substring(t, 1)) = -1 Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Property SortIndex() As Integer
        Get
            Return _Sort
        End Get
        Set(ByVal Value As Integer)
            _Sort = Value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return _Value
        End Get
        Set(ByVal Value As Object)
            _Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverse of LoadData. Category "Display.Colors", type "Color", name "Back Color" and sort 2
    ''' give "Display_Colors___Color___Back__Color_2". The closing ___ is formed by the "__" added
    ''' here plus the "_" placed before the name.
    ''' </summary>
    Public ReadOnly Property TrueName() As String
        Get
            Dim res As String = _Category.Replace(".", "_")

            If _ModType IsNot Nothing Then
                res = res + "___" + _ModType + "__"
            End If

            res = res + "_" + _Name

            If _Sort <> -1 Then
                res = res + "_" + CStr(SortIndex)
            End If

            ' Spaces are encoded last, so a space in any part, including category and type,
            ' becomes __.
            Return (res.Replace(" ", "__"))
        End Get
    End Property

    ''' <summary>
    ''' Value is assigned as is, so a reference-type value is shared with the original rather than
    ''' duplicated.
    ''' </summary>
    Public Function Clone() As SettingInfo
        Dim res As New SettingInfo
        res.Name = _Name
        res.SetCategory(_Category)
        res.SortIndex = _Sort
        res.Value = _Value
        res.UserType = _ModType

        Return res
    End Function
End Class

Public Class SettingInfoCollection
    Inherits CollectionBase

    Sub Add(ByVal item As SettingInfo)
        List.Add(item)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As SettingInfo
        Get
            Return (CType(List.Item(index), SettingInfo))
        End Get
    End Property

    ''' <summary>
    ''' Copies the fields into the stored instance instead of replacing it, so other references to
    ''' that object see the new data.
    ''' </summary>
    Public Sub SetItem(ByVal index As Integer, ByVal value As SettingInfo)

        CType(List.Item(index), SettingInfo).SetCategory(value.Category)
        CType(List.Item(index), SettingInfo).Name = value.Name
        CType(List.Item(index), SettingInfo).Value = value.Value
        CType(List.Item(index), SettingInfo).UserType = value.UserType
        CType(List.Item(index), SettingInfo).SortIndex = value.SortIndex

    End Sub

    ''' <summary>
    ''' Matches the category exactly and returns Nothing when nothing matches; the array grows by
    ''' one per hit. Sorting runs only if at least one hit has a SortIndex, and entries with -1 then
    ''' come first.
    ''' </summary>
    Public Function GetByCategory(ByVal category As String) As SettingInfo()
        Dim res As SettingInfo() = Nothing
        Dim u As Integer = 0
        Dim Sort As Boolean = False
        For j As Integer = 0 To Count - 1
            If CType(List(j), SettingInfo).Category = category Then
                ReDim Preserve res(u)

                If CType(List(j), SettingInfo).SortIndex <> -1 Then
                    Sort = True
                End If

                res(u) = CType(List(j), SettingInfo)

                u += 1
            End If
        Next
        If Sort Then
            SortIt(res, 0, UBound(res))
        End If
        Return res
    End Function

    ''' <summary>
    ''' Matches by prefix, so "Display" also returns entries of "Display.Colors" and of any category
    ''' that merely starts with those letters.
    ''' </summary>
    Public Function GetByTabCategory(ByVal cat As String) As SettingInfo()
        Dim res As SettingInfo() = Nothing
        Dim u As Integer = 0
        Dim Sort As Boolean = False
        For j As Integer = 0 To Count - 1
            If CType(List(j), SettingInfo).Category.StartsWith(cat) Then
                ReDim Preserve res(u)

                If CType(List(j), SettingInfo).SortIndex <> -1 Then
                    Sort = True
                End If

                res(u) = CType(List(j), SettingInfo)

                u += 1
            End If
        Next
        If Sort Then
            SortIt(res, 0, UBound(res))
        End If
        Return res
    End Function

    ''' <summary>
    ''' Splits each category at its first dot: "Display.Colors.Dark" gives main "Display" and sub
    ''' ".Colors.Dark", keeping the dot. Without a dot, sub is Nothing. Pairs already listed are
    ''' skipped.
    ''' </summary>
    Public Function GetCategories() As SettingCategoryCollection
        Dim categories As New SettingCategoryCollection
        For Each item As SettingInfo In List
            Dim Main As String = Nothing
            Dim Subs As String = Nothing

            If item.Category.IndexOf(".") = -1 Then
                Main = item.Category
            Else
                Main = item.Category.Substring(0, item.Category.IndexOf("."))
            End If

            If item.Category.IndexOf(".") = -1 Then
                Subs = Nothing
            Else
                Subs = item.Category.Substring(item.Category.IndexOf("."))
            End If

            If categories.IndexOf(Main, Subs) = -1 Then
                Dim category As New SettingCategory
                category.MainCat = Main
                category.SubCats = Subs
                categories.Add(category)
            End If
        Next

        Return categories
    End Function

    ''' <summary>
    ''' Recursive quicksort by SortIndex around the middle element. It scans from both ends and
    ''' swaps out-of-place pairs until the two positions cross, then sorts each side.
    ''' </summary>
    Private Sub SortIt(ByRef SortArray() As SettingInfo, ByVal First As Long, ByVal Last As Long)
        Dim Temp As SettingInfo = Nothing 'temporarily stores one item from the array during a swap
        Dim VCentre As SettingInfo = Nothing
        Dim LowPos As Long
        Dim HighPos As Long

        LowPos = First
        HighPos = Last
        ' (First + Last) / 2 is a Double that is converted to an index by rounding half to even,
        ' so 0 and 3 give 2.
        VCentre = SortArray((First + Last) / 2).Clone()
        Do
            While (SortArray(LowPos).SortIndex < VCentre.SortIndex)
                LowPos = LowPos + 1
            End While
            While (SortArray(HighPos).SortIndex > VCentre.SortIndex)
                HighPos = HighPos - 1
            End While
            If (LowPos <= HighPos) Then
                ' Swapped slots receive clones. After sorting, those positions hold new objects
                ' distinct from the ones in the collection, while unswapped positions still hold
                ' the originals.
                Temp = SortArray(LowPos).Clone()        'swap items in array
                SortArray(LowPos) = SortArray(HighPos).Clone()
                SortArray(HighPos) = Temp.Clone()
                LowPos = LowPos + 1            'move towards centre
                HighPos = HighPos - 1
            End If
        Loop While (LowPos <= HighPos)

        If (First < HighPos) Then SortIt(SortArray, First, HighPos)
        If (LowPos < Last) Then SortIt(SortArray, LowPos, Last)
    End Sub

    ''' <summary>
    ''' Updates only the first entry whose encoded name matches; an unknown name changes nothing.
    ''' </summary>
    Public Sub SetValueByTrueName(ByVal name As String, ByVal value As Object)
        For t As Integer = 0 To Count - 1
            If CType(List(t), SettingInfo).TrueName = name Then
                CType(List(t), SettingInfo).Value = value
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' The text is parsed against the type of the current Value, so that Value must already be an
    ''' enum member. Member names are matched case-sensitively.
    ''' </summary>
    Public Sub SetEnumByTrueName(ByVal name As String, ByVal EnumText As String)
        For t As Integer = 0 To Count - 1
            If CType(List(t), SettingInfo).TrueName = name Then
                CType(List(t), SettingInfo).Value = [Enum].Parse(CType(List(t), SettingInfo).Value.GetType(), EnumText)
                Exit For
            End If
        Next
    End Sub

End Class
