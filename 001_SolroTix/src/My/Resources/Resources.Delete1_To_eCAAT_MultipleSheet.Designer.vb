Imports System

Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property delimiter_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delimiter-icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Demo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Demo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Details() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Details", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property digital_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("digital-icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property doc_pdf_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("doc_pdf_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Download_sCAAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Download_sCAAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dupli_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dupli-icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dupli_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dupli-icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Dupli_icon11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Dupli-icon11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DutiesTaxes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DutiesTaxes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eC_Temp_Identify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eC_Temp_Identify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eC_Temp_Inference() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eC_Temp_Inference", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eC_Temp_Query() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eC_Temp_Query", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eC_Templates_Sample_Data() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eC_Templates_Sample_Data", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ABout_Us() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT ABout Us", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_AboutUs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_AboutUs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Advanced() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT-Advanced", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_AdvancedAnalysis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_AdvancedAnalysis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Alignment() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Alignment", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_AllSheet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_AllSheet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Analysis_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Analysis_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ApplyFormulaToCell() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ApplyFormulaToCell", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Arrange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Arrange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ArrangeSheets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ArrangeSheets", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_AuthenticateTemplate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_AuthenticateTemplate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_AutoOpenWorkbooks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_AutoOpenWorkbooks", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_AVerage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_AVerage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_BenfordsLaw() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_BenfordsLaw", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property eCAAT_BI_Release_Notes() As String
            Get
                Return ResourceManager.GetString("eCAAT_BI_Release_Notes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_BI_Test_Data1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_BI_Test_Data1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_BI_Test_Data2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_BI_Test_Data2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property eCAAT_BI_Tip_Of_The_Day() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_BI_Tip_Of_The_Day", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_border() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_border", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Border_Menu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Border_Menu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Changes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Changes", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ChangeSheetName() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ChangeSheetName", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_CharacaterStratification() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_CharacaterStratification", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_CharacterAnalysis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_CharacterAnalysis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_CharacterFormatting() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_CharacterFormatting", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Classify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Classify", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Classify1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Classify1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Clear_Print_Area() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Clear_Print_Area", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Clipboard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Clipboard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_CloseDeleteCurrentFile() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_CloseDeleteCurrentFile", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Column() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Column", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_CompareSheets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_CompareSheets", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Convert_Cells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Convert_Cells", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ConverToDate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ConverToDate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ConvertTimeToDHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ConvertTimeToDHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ConvertToCharacter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ConvertToCharacter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ConvertToCurrency() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ConvertToCurrency", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ConvertToNumber() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ConvertToNumber", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Corelation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Corelation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Count() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Count", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_CustomiseMenu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_CustomiseMenu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_data_field_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_data_field_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_DateDifferenceNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_DateDifferenceNew", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_DateStratification() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_DateStratification", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_DebitAndCredit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_DebitAndCredit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_DeleteTools() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_DeleteTools", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_DownArrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_DownArrow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Duplicates() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Duplicates", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_DynamicFilter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_DynamicFilter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property eCAAT_Ent_Release_Notes() As String
            Get
                Return ResourceManager.GetString("eCAAT_Ent_Release_Notes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ErrorCells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ErrorCells", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ExcelReport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ExcelReport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ExtractHyperlink() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ExtractHyperlink", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ExtractVisible() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ExtractVisible", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FAQ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FAQ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FieldStatistics() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FieldStatistics", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_File_Info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_File_Info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FileFormat() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FileFormat", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FilleSelectedCells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FilleSelectedCells", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Filter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Filter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Find_Icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Find_Icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FindAndReplace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FindAndReplace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FindAndReplace1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FindAndReplace1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_FormulaToValue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_FormulaToValue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_GapsCharacter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_GapsCharacter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_GapsCharacter1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_GapsCharacter1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_GapsNumeric() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_GapsNumeric", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_GlobalFindAndReplace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_GlobalFindAndReplace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_HideUnhide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_HideUnhide", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_IdentifyChanges() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_IdentifyChanges", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_IdentifyUniques() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_IdentifyUniques", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ImportFileListing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ImportFileListing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_ImportFileListing1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_ImportFileListing1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_IndexSheets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_IndexSheets", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_InserRowNumColumn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_InserRowNumColumn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_InsertXColumns() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_InsertXColumns", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_InsertXColumns1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_InsertXColumns1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_InsertXRows1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_InsertXRows1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_JoinFiles() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_JoinFiles", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_JoinSHeets() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_JoinSHeets", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Kurtosis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Kurtosis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_LeadingZero() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_LeadingZero", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Log() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Log", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_lowercase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_lowercase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_Merge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_Merge", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_MoveMinusToFront() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_MoveMinusToFront", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property eCAAT_MultipleSheet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eCAAT_MultipleSheet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
    End Module
End Namespace
