Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Navigator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Navigator", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_NumberAnalysis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_NumberAnalysis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_NumericStratification() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_NumericStratification", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ObjectsImages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ObjectsImages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_OptimiseSheet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_OptimiseSheet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Options() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Options", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Outliers() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Outliers", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_OutOfMask() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_OutOfMask", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_OutOfValues() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_OutOfValues", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Periodicity() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Periodicity", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Print_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Print_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Print_Multiple() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Print_Multiple", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property eCAAT_Pro_Release_Notes() As String
            Get
                Return ResourceManager.GetString("eCAAT_Pro_Release_Notes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_profiles_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_profiles_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ProperCase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ProperCase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Purify_Data() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Purify_Data", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Query() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT-Query", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_QueryByValues() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_QueryByValues", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_QuickSummarize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_QuickSummarize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_random_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_random_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_random_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_random_icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RecentlyUsedFileList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RecentlyUsedFileList", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Relationship() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Relationship", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RelationshipMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RelationshipMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Remove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Remove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveAllFromXChar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveAllFromXChar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveAllSPaces() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveAllSPaces", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveCells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveCells", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveCharacters() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveCharacters", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveEmptyColumn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveEmptyColumn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveHyperlinks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveHyperlinks", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveLeading() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveLeading", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveLeadingXChar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveLeadingXChar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveNONAlphanumeric() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveNONAlphanumeric", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveNonNumeric() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveNonNumeric", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemovePageBreaks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemovePageBreaks", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemovePages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemovePages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemovePages1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemovePages1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveSpaces() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveSpaces", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveSpecifiedCharacter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveSpecifiedCharacter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveTrailing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveTrailing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RemoveTrailingXChar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RemoveTrailingXChar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Replace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Replace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ReRun_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ReRun-icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ReversePolarity() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ReversePolarity", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_RowProperties() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_RowProperties", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Rows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Rows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_Sample_Data() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Sample_Data", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Sampling() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Sampling", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Save_Copy_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Save_Copy_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SearchNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SearchNew", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SelectHand() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SelectHand", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Selection_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Selection_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SentanceCase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SentanceCase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Sequence() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT-Sequence", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Serach_Large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Serach_Large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SetPrintArea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SetPrintArea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Skewness() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Skewness", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SmallestHighest() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SmallestHighest", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Sort_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Sort_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SpecificComments() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SpecificComments", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_SPellCheck() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_SPellCheck", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Stratify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Stratify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Sum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Sum", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Summarize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Summarize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Surrender() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Surrender", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TableSum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TableSum", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TagClear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TagClear", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TagCopy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TagCopy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TagEven() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TagEven", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TagMove() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TagMove", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TagOddRow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TagOddRow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Template() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Template", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_Test_Data1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Test_Data1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_Test_Data2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Test_Data2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TimeSeries() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TimeSeries", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TimeSeries1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TimeSeries1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_Tip_Of_The_Day() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Tip_Of_The_Day", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_top_bottom_double() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_top-bottom-double", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TopLast() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TopLast", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TopLastRecords() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TopLastRecords", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TopXRows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TopXRows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Transform_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Transform_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Transpose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Transpose", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TransposeSelectedCells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TransposeSelectedCells", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_TrendAnalysis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TrendAnalysis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property eCAAT_TS_Release_Notes() As String
            Get
                Return ResourceManager.GetString("eCAAT_TS_Release_Notes", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_TS_Test_Data() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TS_Test_Data", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_TS_Tip_Of_The_Day() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_TS_Tip_Of_The_Day", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Undo_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Undo_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_UpArrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_UpArrow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_uppercase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_uppercase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_VerifyNumber() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_VerifyNumber", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Wrap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Wrap", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_WrapMergeAutofit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_WrapMergeAutofit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_YTD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_YTD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Analysing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Analysing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Analysis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Analysis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Changes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Changes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Convert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Convert", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Criteria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Criteria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Data() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Data", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAATMod_Details() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAATMod_Details", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
