''' <summary>
''' Keeps distinct category pairs in a typed list: a main name and the remaining dotted subcategory
''' text. IndexOf finds an entry only when both parts match and returns -1 otherwise, so callers can
''' skip duplicates.
''' </summary>
Public Class SettingCategory

    Public MainCat As String
    Public SubCats As String

End Class

Public Class SettingCategoryCollection
    Inherits CollectionBase

    Sub Add(ByVal item As SettingCategory)
        List.Add(item)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As SettingCategory
        Get
            Return (CType(List.Item(index), SettingCategory))
        End Get
    End Property

    Public Function IndexOf(ByVal name As String, ByVal subc As String) As Integer
        For t As Integer = 0 To Count - 1
            If CType(List(t), SettingCategory).MainCat = name And CType(List(t), SettingCategory).SubCats = subc Then Return t
        Next
        Return -1
    End Function

End Class
