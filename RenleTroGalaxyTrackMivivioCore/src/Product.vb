Imports System.Runtime.Serialization

''' <summary>
''' Represents a "Product" as defined in GalaxyTrack product table
''' </summary>
''' <remarks>
''' Mapped to One:One to the GalaxyTrack schema
''' </remarks>
<Serializable>
<DataContract>
Public Class Product

#Region "Properties"

    ''' <summary>
    ''' Every member is IsRequired, so a serialized Product always carries all 44 elements.
    ''' Those not set travel as defaults: 0 for numbers, Nothing for strings, Chr(0) for Char
    ''' fields and DateTime.MinValue for dates.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=0)>
    Public RecordId As Integer ' 0 - row identifier

    <DataMember(IsRequired:=True, Order:=1)>
    Public CompanyPrefix As Integer ' 1 CompanyPrefix

    <DataMember(IsRequired:=True, Order:=2)>
    Public GTIN As Long ' 2 Is actually the ItemReferenceCode (but we have grown accustomed to calling it GTIN)

    <DataMember(IsRequired:=True, Order:=3)>
    Public GTIN12 As Long '3 UPC - for UPC / EAN product labels 12 digit number right across the bottom of the label

    <DataMember(IsRequired:=True, Order:=4)>
    Public GTIN13 As Long ' 4 GTIN facet.. Global Trade Item Number - GS1 wants us to move this way (from UPC to GTIN)
    ' (08 have to go with UPC for standard labelling product / 13 digit number that goes with the standards barcode) Name of the column has not changed yet..

    <DataMember(IsRequired:=True, Order:=5)>
    Public BrandName As String ' 5 'Brand' = name of the brand the product belongs to

    <DataMember(IsRequired:=True, Order:=6)>
    Public Brand1Language As String '6 Brand Language Specification (en, fr, eg en-us, en-gb)

    <DataMember(IsRequired:=True, Order:=7)>
    Public ProductDescription As String '7 Product Description

    <DataMember(IsRequired:=True, Order:=8)>
    Public Desc1Language As String ' 8 Language Specification (en, en-us, en-gb, fr)

    <DataMember(IsRequired:=True, Order:=9)>
    Public ProductIndustry As String ' 9 GP Product Classification 01 F&B, 02 Home and Cleaning, 03 Personal Care, 04 Healthcare, 10 Raw Material 

    <DataMember(IsRequired:=True, Order:=10)>
    Public PackagingLevel As String ' 10 Consumer Unit, Deluxe Packaging, Inner Pack, etc) Not used at this time !!!

    ''' <summary>
    ''' The Y/N flags are Char, and their default is Chr(0) rather than "N". A record that never
    ''' had them set reads as neither Y nor N.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=11)>
    Public IsVariable As Char ' 11 Y / N (Yes / No)

    <DataMember(IsRequired:=True, Order:=12)>
    Public IsPurchasable As Char ' 12 Can we purchase this item

    <DataMember(IsRequired:=True, Order:=13)>
    Public StatusLabel As String ' 13 AVAILABLE, OBSOLETE, AVAILABLE AS REPLACEMENT, OBSOLETE AND REPLACED, OBSOLETE AND REMOVED.

    ''' <summary>
    ''' This field is required, so a Product that never had it set sends DateTime.MinValue.
    ''' </summary>
    <DataMember(IsRequired:=True, Order:=14)>
    Public DateAvailableforReuse As DateTime ' 14 [not used]

    <DataMember(IsRequired:=True, Order:=15)>
    Public Height As Decimal '15 Height Height 

    <DataMember(IsRequired:=True, Order:=16)>
    Public Width As Decimal ' 16 Width

    <DataMember(IsRequired:=True, Order:=17)>
    Public Depth As Decimal ' 17 Depth

    <DataMember(IsRequired:=True, Order:=18)>
    Public DimensionMeasure As String ' 18 DimensionMeasure (mm = cm etc in)

    <DataMember(IsRequired:=True, Order:=19)>
    Public GrossWeight As Decimal '19 GrossWeight

    <DataMember(IsRequired:=True, Order:=20)>
    Public NetWeight As Decimal ' 20 Net Weight

    <DataMember(IsRequired:=True, Order:=21)>
    Public WeightMeasure As String ' 21 Unit of measure (# of significant digits)..

    <DataMember(IsRequired:=True, Order:=22)>
    Public SKU As String ' 22 Supplier code

    <DataMember(IsRequired:=True, Order:=23)>
    Public Comments As String ' 23 Comments

    <DataMember(IsRequired:=True, Order:=24)>
    Public HasImage As Char ' 24 Has Image

    <DataMember(IsRequired:=True, Order:=25)>
    Public CCPEnhanced As Char ' 25 CCP Enhanced (Y/N)

    <DataMember(IsRequired:=True, Order:=26)>
    Public SubBrandName As String '26 Sub Brand Name

    <DataMember(IsRequired:=True, Order:=27)>
    Public ProductDescriptionShort As String ' 27 Short Product Description

    <DataMember(IsRequired:=True, Order:=28)>
    Public LabelDescription As String ' 28 Label Description

    <DataMember(IsRequired:=True, Order:=29)>
    Public NetContent1Count As Decimal ' 29 NetContent1Count

    <DataMember(IsRequired:=True, Order:=30)>
    Public NetContent1UnitOfMeasure As String '30 NetContent1UnitOfMeasure

    <DataMember(IsRequired:=True, Order:=31)>
    Public NetContent2Count As Decimal ' 31 NetContent2Count

    <DataMember(IsRequired:=True, Order:=32)>
    Public NetContent2UnitOfMeasure As String ' 32 NetContent2UnitOfMeasure

    <DataMember(IsRequired:=True, Order:=33)>
    Public NetContent3Count As Decimal ' 33 NetContent3Count

    <DataMember(IsRequired:=True, Order:=34)>
    Public NetContent3UnitOfMeasure As String '34 NetContent3UnitOfMeasure

    <DataMember(IsRequired:=True, Order:=35)>
    Public BrandName2 As String '35 BrandName2

    <DataMember(IsRequired:=True, Order:=36)>
    Public Brand2Language As String '36 Brand2Language

    <DataMember(IsRequired:=True, Order:=37)>
    Public Description2 As String ' 37 Description2

    <DataMember(IsRequired:=True, Order:=38)>
    Public GlobalProductClassification As String '38 GlobalProductClassification

    <DataMember(IsRequired:=True, Order:=39)>
    Public ImageURL As String    '39 ImageURL

    <DataMember(IsRequired:=True, Order:=40)>
    Public ImageURLValidation As String      '40 ImageURL Validation

    <DataMember(IsRequired:=True, Order:=41)>
    Public TargetMarket As String         '41 Target Market

    <DataMember(IsRequired:=True, Order:=42)>
    Public LastModifiedDate As DateTime ' 42 Last Modified Date

    <DataMember(IsRequired:=True, Order:=43)>
    Public ProductFamily As String ' 43 Product Family

#End Region



#Region "Constructors"

    ''' <summary>
    ''' Leaves every field at its default. Deserialization fills them from the message.
    ''' </summary>
    Public Sub New()
        'default constructors - required for serialization
    End Sub

    ''' <summary>
    ''' Sets only six fields; RecordId stays 0 and everything else keeps its default.
    ''' CompanyPrefix is accepted as Long but stored as Integer.
    ''' </summary>
    Public Sub New(ByVal CompanyPrefix As Long, ByVal GTIN As Long, ByVal GTIN12 As Long, ByVal GTIN13 As Long,
                   ByVal ProductDescription As String, ByVal SKU As String)

        ' CompanyPrefix is narrowed to Integer. A value such as 12345 fits, but anything above
        ' 2,147,483,647 does not fit, and CInt raises OverflowException for it.
        Me.CompanyPrefix = CInt(CompanyPrefix)
        Me.GTIN = GTIN
        Me.GTIN12 = GTIN12
        Me.GTIN13 = GTIN13

        Me.ProductDescription = ProductDescription
        Me.SKU = SKU

    End Sub

#End Region

End Class
