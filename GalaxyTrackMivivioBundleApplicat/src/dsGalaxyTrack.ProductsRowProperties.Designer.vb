Option Strict Off
Option Explicit On

Partial Public Class dsGalaxyTrack
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblProductsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GTIN13() As ULong
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.GTIN13Column),ULong)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GTIN13' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.GTIN13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BrandName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.BrandNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BrandName' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.BrandNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Brand1Language() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.Brand1LanguageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Brand1Language' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.Brand1LanguageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProductDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.ProductDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductDescription' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.ProductDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Desc1Language() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.Desc1LanguageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Desc1Language' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.Desc1LanguageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProductIndustry() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.ProductIndustryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductIndustry' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.ProductIndustryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PackagingLevel() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.PackagingLevelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PackagingLevel' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.PackagingLevelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IsVariable() As Char
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.IsVariableColumn),Char)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsVariable' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.IsVariableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IsPurchasable() As Char
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.IsPurchasableColumn),Char)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsPurchasable' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.IsPurchasableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property StatusLabel() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.StatusLabelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatusLabel' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.StatusLabelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DateAvailableforReuse() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.DateAvailableforReuseColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateAvailableforReuse' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.DateAvailableforReuseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Height() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.HeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Height' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.HeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Width() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.WidthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Width' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.WidthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Depth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.DepthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depth' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.DepthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DimensionMeasure() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.DimensionMeasureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DimensionMeasure' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.DimensionMeasureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GrossWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.GrossWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrossWeight' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.GrossWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetWeight' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property WeightMeasure() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.WeightMeasureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WeightMeasure' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.WeightMeasureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SKU() As String
            Get
                Return CType(Me(Me.tabletblProducts.SKUColumn),String)
            End Get
            Set
                Me(Me.tabletblProducts.SKUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Comments() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.CommentsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comments' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.CommentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HasImage() As Char
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.HasImageColumn),Char)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasImage' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.HasImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CCPEnhanced() As Char
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.CCPEnhancedColumn),Char)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCPEnhanced' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.CCPEnhancedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubBrandName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.SubBrandNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SubBrandName' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.SubBrandNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProductDescriptionShort() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.ProductDescriptionShortColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductDescriptionShort' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.ProductDescriptionShortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LabelDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.LabelDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LabelDescription' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.LabelDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetContent1Count() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetContent1CountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetContent1Count' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetContent1CountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetContent1UnitOfMeasure() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetContent1UnitOfMeasureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetContent1UnitOfMeasure' in table 'tblProducts' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetContent1UnitOfMeasureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetContent2Count() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetContent2CountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetContent2Count' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetContent2CountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetContent2UnitOfMeassure() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetContent2UnitOfMeassureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetContent2UnitOfMeassure' in table 'tblProducts' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetContent2UnitOfMeassureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetContent3Count() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetContent3CountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetContent3Count' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetContent3CountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NetContent3UnitOfMeasure() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.NetContent3UnitOfMeasureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NetContent3UnitOfMeasure' in table 'tblProducts' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.NetContent3UnitOfMeasureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BrandName2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.BrandName2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BrandName2' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.BrandName2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Brand2Language() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.Brand2LanguageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Brand2Language' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.Brand2LanguageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Description2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.Description2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description2' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.Description2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GlobalProductClassification() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.GlobalProductClassificationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GlobalProductClassification' in table 'tblProducts' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.GlobalProductClassificationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ImageURL() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblProducts.ImageURLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ImageURL' in table 'tblProducts' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblProducts.ImageURLColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
