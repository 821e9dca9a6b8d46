Namespace My.Resources

    '''<summary>
    '''  The strings from Print to Split, which the other pieces lack.
    '''</summary>
    Partial Friend Module Resources

        Friend ReadOnly Property Print() As String
            Get
                Return ResourceManager.GetString("Print", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintNodlg() As String
            Get
                Return ResourceManager.GetString("PrintNodlg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PrintPreview() As String
            Get
                Return ResourceManager.GetString("PrintPreview", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProjectManagerWindow() As String
            Get
                Return ResourceManager.GetString("ProjectManagerWindow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReadOnlymenu() As String
            Get
                Return ResourceManager.GetString("ReadOnlymenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RecentFilesPopUpMenu() As String
            Get
                Return ResourceManager.GetString("RecentFilesPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Redo() As String
            Get
                Return ResourceManager.GetString("Redo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RedoPopUp() As String
            Get
                Return ResourceManager.GetString("RedoPopUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RemoveAllBookMarks() As String
            Get
                Return ResourceManager.GetString("RemoveAllBookMarks", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RemoveSplit() As String
            Get
                Return ResourceManager.GetString("RemoveSplit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Renumber() As String
            Get
                Return ResourceManager.GetString("Renumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Replace() As String
            Get
                Return ResourceManager.GetString("Replace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ReverttoSaved() As String
            Get
                Return ResourceManager.GetString("ReverttoSaved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Save() As String
            Get
                Return ResourceManager.GetString("Save", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveAll() As String
            Get
                Return ResourceManager.GetString("SaveAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SaveAs() As String
            Get
                Return ResourceManager.GetString("SaveAs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Search() As String
            Get
                Return ResourceManager.GetString("Search", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString("SelectAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectDown() As String
            Get
                Return ResourceManager.GetString("SelectDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectLeft() As String
            Get
                Return ResourceManager.GetString("SelectLeft", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectLine() As String
            Get
                Return ResourceManager.GetString("SelectLine", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectMenu() As String
            Get
                Return ResourceManager.GetString("SelectMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectPageDown() As String
            Get
                Return ResourceManager.GetString("SelectPageDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectPageUp() As String
            Get
                Return ResourceManager.GetString("SelectPageUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectRight() As String
            Get
                Return ResourceManager.GetString("SelectRight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToDocumentEnd() As String
            Get
                Return ResourceManager.GetString("SelectToDocumentEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToDocumentStart() As String
            Get
                Return ResourceManager.GetString("SelectToDocumentStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToLineEnd() As String
            Get
                Return ResourceManager.GetString("SelectToLineEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToLineStart() As String
            Get
                Return ResourceManager.GetString("SelectToLineStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToNextWord() As String
            Get
                Return ResourceManager.GetString("SelectToNextWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToPreviousWord() As String
            Get
                Return ResourceManager.GetString("SelectToPreviousWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToVisibleBottom() As String
            Get
                Return ResourceManager.GetString("SelectToVisibleBottom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectToVisibleTop() As String
            Get
                Return ResourceManager.GetString("SelectToVisibleTop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectUp() As String
            Get
                Return ResourceManager.GetString("SelectUp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SelectWord() As String
            Get
                Return ResourceManager.GetString("SelectWord", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SendAllToFolder() As String
            Get
                Return ResourceManager.GetString("SendAllToFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SpecialPopUpMenu() As String
            Get
                Return ResourceManager.GetString("SpecialPopUpMenu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SplitFourWay() As String
            Get
                Return ResourceManager.GetString("SplitFourWay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SplitHorizontal() As String
            Get
                Return ResourceManager.GetString("SplitHorizontal", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SplitVertical() As String
            Get
                Return ResourceManager.GetString("SplitVertical", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
