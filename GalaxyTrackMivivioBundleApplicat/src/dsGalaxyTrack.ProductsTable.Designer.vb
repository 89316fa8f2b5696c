Option Strict Off
Option Explicit On

Partial Public Class dsGalaxyTrack
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblProductsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblProductsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property GrossWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrossWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property WeightMeasureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeightMeasure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SKUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSKU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CommentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property HasImageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasImage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CCPEnhancedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCPEnhanced
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SubBrandNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubBrandName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ProductDescriptionShortColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductDescriptionShort
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property LabelDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLabelDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetContent1CountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetContent1Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetContent1UnitOfMeasureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetContent1UnitOfMeasure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetContent2CountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetContent2Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetContent2UnitOfMeassureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetContent2UnitOfMeassure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetContent3CountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetContent3Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property NetContent3UnitOfMeasureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNetContent3UnitOfMeasure
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BrandName2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBrandName2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Brand2LanguageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBrand2Language
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Description2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property GlobalProductClassificationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGlobalProductClassification
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ImageURLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImageURL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ImageURLValidationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImageURLValidation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TargetMarketColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTargetMarket
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property LastModifiedDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLastModifiedDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ProductFamilyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductFamily
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblProductsRow
            Get
                Return CType(Me.Rows(index),tblProductsRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddtblProductsRow(ByVal row As tblProductsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddtblProductsRow( _
                    ByVal RecordId As Integer,  _
                    ByVal CompanyPrefix As ULong,  _
                    ByVal GTIN As ULong,  _
                    ByVal GTIN12 As ULong,  _
                    ByVal GTIN13 As ULong,  _
                    ByVal BrandName As String,  _
                    ByVal Brand1Language As String,  _
                    ByVal ProductDescription As String,  _
                    ByVal Desc1Language As String,  _
                    ByVal ProductIndustry As String,  _
                    ByVal PackagingLevel As String,  _
                    ByVal IsVariable As Char,  _
                    ByVal IsPurchasable As Char,  _
                    ByVal StatusLabel As String,  _
                    ByVal DateAvailableforReuse As Date,  _
                    ByVal Height As Decimal,  _
                    ByVal Width As Decimal,  _
                    ByVal Depth As Decimal,  _
                    ByVal DimensionMeasure As String,  _
                    ByVal GrossWeight As Decimal,  _
                    ByVal NetWeight As Decimal,  _
                    ByVal WeightMeasure As String,  _
                    ByVal SKU As String,  _
                    ByVal Comments As String,  _
                    ByVal HasImage As Char,  _
                    ByVal CCPEnhanced As Char,  _
                    ByVal SubBrandName As String,  _
                    ByVal ProductDescriptionShort As String,  _
                    ByVal LabelDescription As String,  _
                    ByVal NetContent1Count As Decimal,  _
                    ByVal NetContent1UnitOfMeasure As String,  _
                    ByVal NetContent2Count As Decimal,  _
                    ByVal NetContent2UnitOfMeassure As String,  _
                    ByVal NetContent3Count As Decimal,  _
                    ByVal NetContent3UnitOfMeasure As String,  _
                    ByVal BrandName2 As String,  _
                    ByVal Brand2Language As String,  _
                    ByVal Description2 As String,  _
                    ByVal GlobalProductClassification As String,  _
                    ByVal ImageURL As String,  _
                    ByVal ImageURLValidation As String,  _
                    ByVal TargetMarket As String,  _
                    ByVal LastModifiedDate As Date,  _
                    ByVal ProductFamily As String) As tblProductsRow
            Dim rowtblProductsRow As tblProductsRow = CType(Me.NewRow,tblProductsRow)
            Dim columnValuesArray() As Object = New Object() {RecordId, CompanyPrefix, GTIN, GTIN12, GTIN13, BrandName, Brand1Language, ProductDescription, Desc1Language, ProductIndustry, PackagingLevel, IsVariable, IsPurchasable, StatusLabel, DateAvailableforReuse, Height, Width, Depth, DimensionMeasure, GrossWeight, NetWeight, WeightMeasure, SKU, Comments, HasImage, CCPEnhanced, SubBrandName, ProductDescriptionShort, LabelDescription, NetContent1Count, NetContent1UnitOfMeasure, NetContent2Count, NetContent2UnitOfMeassure, NetContent3Count, NetContent3UnitOfMeasure, BrandName2, Brand2Language, Description2, GlobalProductClassification, ImageURL, ImageURLValidation, TargetMarket, LastModifiedDate, ProductFamily}
            rowtblProductsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblProductsRow)
            Return rowtblProductsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindBySKU(ByVal SKU As String) As tblProductsRow
            Return CType(Me.Rows.Find(New Object() {SKU}),tblProductsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblProductsDataTable = CType(MyBase.Clone,tblProductsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblProductsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecordId = MyBase.Columns("RecordId")
            Me.columnCompanyPrefix = MyBase.Columns("CompanyPrefix")
            Me.columnGTIN = MyBase.Columns("GTIN")
            Me.columnGTIN12 = MyBase.Columns("GTIN12")
            Me.columnGTIN13 = MyBase.Columns("GTIN13")
            Me.columnBrandName = MyBase.Columns("BrandName")
            Me.columnBrand1Language = MyBase.Columns("Brand1Language")
            Me.columnProductDescription = MyBase.Columns("ProductDescription")
            Me.columnDesc1Language = MyBase.Columns("Desc1Language")
            Me.columnProductIndustry = MyBase.Columns("ProductIndustry")
            Me.columnPackagingLevel = MyBase.Columns("PackagingLevel")
            Me.columnIsVariable = MyBase.Columns("IsVariable")
            Me.columnIsPurchasable = MyBase.Columns("IsPurchasable")
            Me.columnStatusLabel = MyBase.Columns("StatusLabel")
            Me.columnDateAvailableforReuse = MyBase.Columns("DateAvailableforReuse")
            Me.columnHeight = MyBase.Columns("Height")
            Me.columnWidth = MyBase.Columns("Width")
            Me.columnDepth = MyBase.Columns("Depth")
            Me.columnDimensionMeasure = MyBase.Columns("DimensionMeasure")
            Me.columnGrossWeight = MyBase.Columns("GrossWeight")
            Me.columnNetWeight = MyBase.Columns("NetWeight")
            Me.columnWeightMeasure = MyBase.Columns("WeightMeasure")
            Me.columnSKU = MyBase.Columns("SKU")
            Me.columnComments = MyBase.Columns("Comments")
            Me.columnHasImage = MyBase.Columns("HasImage")
            Me.columnCCPEnhanced = MyBase.Columns("CCPEnhanced")
            Me.columnSubBrandName = MyBase.Columns("SubBrandName")
            Me.columnProductDescriptionShort = MyBase.Columns("ProductDescriptionShort")
            Me.columnLabelDescription = MyBase.Columns("LabelDescription")
            Me.columnNetContent1Count = MyBase.Columns("NetContent1Count")
            Me.columnNetContent1UnitOfMeasure = MyBase.Columns("NetContent1UnitOfMeasure")
            Me.columnNetContent2Count = MyBase.Columns("NetContent2Count")
            Me.columnNetContent2UnitOfMeassure = MyBase.Columns("NetContent2UnitOfMeassure")
            Me.columnNetContent3Count = MyBase.Columns("NetContent3Count")
            Me.columnNetContent3UnitOfMeasure = MyBase.Columns("NetContent3UnitOfMeasure")
            Me.columnBrandName2 = MyBase.Columns("BrandName2")
            Me.columnBrand2Language = MyBase.Columns("Brand2Language")
            Me.columnDescription2 = MyBase.Columns("Description2")
            Me.columnGlobalProductClassification = MyBase.Columns("GlobalProductClassification")
            Me.columnImageURL = MyBase.Columns("ImageURL")
            Me.columnImageURLValidation = MyBase.Columns("ImageURLValidation")
            Me.columnTargetMarket = MyBase.Columns("TargetMarket")
            Me.columnLastModifiedDate = MyBase.Columns("LastModifiedDate")
            Me.columnProductFamily = MyBase.Columns("ProductFamily")
        End Sub
        
    End Class
    
End Class
