Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Data.Metadata.Edm
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Public Module [Global]
    Public Function ConstructConnectionString(ByVal connectionStringConfig As String) As String

        'metadata=.\BelrirelMain.csdl| _
        '.\BelrirelMain?type.ssdl| _
        '.\BelrirelMain.msl; _
        'provider=?provider; _
        'provider connection string="?connection_string"

        Dim model As String = "metadata=res://*/Belrirel.Libraries.Data.EDMs.BelrirelMain.BelrirelMain.csdl|         res://*/Belrirel.Libraries.Data.EDMs.BelrirelMain.BelrirelMain?type.ssdl|         res://*/Belrirel.Libraries.Data.EDMs.BelrirelMain.BelrirelMain.msl;provider=?provider;provider connection string=""?connection_string"""

        ' Only the first "|" separates the provider; the connection string may hold more.
        Dim sdata As String() = connectionStringConfig.Split(New Char() {"|"c}, 2)

        Dim provider As String = sdata(0)
        Dim conn As String = sdata(1)
        Dim type As String = ""

        Select Case provider
            Case "System.Data.SqlServerCe.4.0"
                type = "CE"
            Case "System.Data.SqlClient"
                type = "SQL"
            Case Else
                type = "_UNKNOWN_PROVIDER"
        End Select

        model = model.Replace("?type", type)
        model = model.Replace("?provider", provider)
        model = model.Replace("?connection_string", conn)

        Return model

    End Function

    Friend Function ModifyConnectionString(ByVal connectionStringConfig As String) As String

        'metadata=.\BelrirelMain.csdl| _
        '.\BelrirelMain?type.ssdl| _
        '.\BelrirelMain.msl; _
        'provider=?provider; _
        'provider connection string="?connection_string"

        Dim model As String = "metadata=.\BelrirelMain.csdl|         .\BelrirelMain?type.ssdl|         .\BelrirelMain.msl;provider=?provider;provider connection string=""?connection_string"""

        ' Only the first "|" separates the provider; the connection string may hold more.
        Dim sdata As String() = connectionStringConfig.Split(New Char() {"|"c}, 2)

        Dim provider, type, conn As String

        provider = sdata(0)
        conn = sdata(1)
        type = ""

        Select Case provider
            Case "System.Data.SqlServerCe.4.0"
                type = "CE"
            Case "System.Data.SqlClient"
                type = "SQL"
            Case Else
                type = "_UNKNOWN_PROVIDER"
        End Select

        model = model.Replace("?type", type)
        model = model.Replace("?provider", provider)
        model = model.Replace("?connection_string", conn)

        Return model

    End Function

    Friend Function GetDataElement(ByVal data As String, ByVal elementName As String) As String

        ' Names match whole and in any case, as GenerateDataElement stores them lowercased; the
        ' value is all that follows the first "=".
        Dim sElem = If(data, "").Split("|"c).ToList().Find(Function(s) s.ToLower().StartsWith(elementName.ToLower() & "="))
        If (Not IsNothing(sElem)) Then

            Dim sVal = sElem.Split(New Char() {"="c}, 2)
            Return sVal(1)

        End If
        Return ""
    End Function

    Friend Function GenerateDataElement(ByVal data As String, ByVal elementName As String, ByVal value As String) As String

        If (IsNothing(data)) Then
            data = ""
        Else
            data += "|"
        End If

        Dim sData = data.Split("|"c)
        Dim index = Array.FindIndex(sData, Function(s) s.ToLower().StartsWith(elementName.ToLower() & "="))
        If (index >= 0) Then

            ' The element is replaced where it stands, and the separator added above is left off.
            sData(index) = elementName.ToLower() & "=" & value
            Return String.Join("|", sData, 0, sData.Length - 1)

        Else
            Return data & elementName.ToLower() & "=" & value
        End If

    End Function

    Public Function GetEntitySetFullName(ByVal mdw As MetadataWorkspace, ByVal entityName As String) As String

        Dim container = mdw.GetItems(Of EntityContainer)(DataSpace.CSpace).First()
        Dim eset = (From e In container.BaseEntitySets
                   Where (e.ElementType.Name = entityName))
        Return eset.First().EntityContainer.Name & "." & eset.First().Name
    End Function

End Module

<Serializable(),
 EdmEntityType(NamespaceName:="BelrirelMainModel", Name:="Resource"),
 DataContract(IsReference:=True)>
Public Class Resource
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Constructors"

''' <summary> 
''' Initializes a new Resource object.
''' </summary>
Public Sub New(ByVal name As String, ByVal value As String, ByVal data As String)
    MyBase.New()
    Me.Name = name
    Me.Value = value
    Me.Data = data
End Sub

Public Sub New(ByVal name As String, ByVal data As String)
    Me.New(name, "", data)
End Sub

Public Sub New()
    Me.New("", "", "")
End Sub

#End Region

    Public Function GetDataElement(ByVal elementName As String) As String
        Return [Global].GetDataElement(Me.Data, elementName)
    End Function

''' <summary>
''' Create a new Resource object.
''' </summary>
''' <param name="name">Initial value of the Name property.</param>
Public Shared Function CreateResource(name As Global.System.String) As Resource

    Dim newResource = New Resource()

    newResource.Name = name

    Return newResource
End Function

#Region "Primitive Properties"

    ''' <summary>
    ''' There are no comments for Name in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=true, IsNullable:=false),
     DataMemberAttribute()>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set
            If (_Name <> value) Then
                ReportPropertyChanging("Name")
                _Name = StructuralObject.SetValidValue(value, false)
                ReportPropertyChanged("Name")
            End If
        End Set
    End Property
    Private _Name As String

    ''' <summary>
    ''' There are no comments for Value in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=true, IsNullable:=false),
     DataMemberAttribute()>
    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set
            If (_Value <> value) Then
                ReportPropertyChanging("Value")
                _Value = StructuralObject.SetValidValue(value, false)
                ReportPropertyChanged("Value")
            End If
        End Set
    End Property
    Private _Value As String = ""

    ''' <summary>
    ''' There are no comments for Data in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true),
     DataMemberAttribute()>
    Public Property Data() As String
        Get
            Return _Data
        End Get
        Set
            ReportPropertyChanging("Data")
            _Data = StructuralObject.SetValidValue(value, true)
            ReportPropertyChanged("Data")
        End Set
    End Property
    Private _Data As String

#End Region
End Class

<Serializable(),
 DataContract(IsReference:=True),
 EdmEntityType(NamespaceName:="BelrirelMainModel", Name:="Person")>
Public Class Person
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Constructors"

''' <summary> 
''' Initializes a new Person object.
''' </summary>
Public Sub New(ByVal firstName As String, ByVal lastName As String, ByVal dob As Global.System.DateTime, ByVal reference As String)
    MyBase.New()
    Me.FirstName = firstName
    Me.LastName = lastName
    Me.Dob = dob
    Me.Reference = reference
End Sub

Public Sub New()
    Me.New("", "", DateTime.Now, "")
End Sub

#End Region

    Public Function GetDataElement(ByVal elementName As String) As String
        Return [Global].GetDataElement(Me.Data, elementName)
    End Function

    Public Sub SetDataElement(ByVal elementName As String, data As String)
        Me.Data = [Global].GenerateDataElement(Me.Data, elementName, data)
    End Sub

''' <summary>
''' Create a new Person object.
''' </summary>
''' <param name="id">Initial value of the Id property.</param>
''' <param name="firstName">Initial value of the FirstName property.</param>
''' <param name="lastName">Initial value of the LastName property.</param>
''' <param name="gender">Initial value of the Gender property.</param>
''' <param name="dob">Initial value of the Dob property.</param>
''' <param name="class">Initial value of the Class property.</param>
Public Shared Function CreatePerson( _
        id As Global.System.Int32, firstName As Global.System.String, lastName As Global.System.String, gender As Global.System.String, dob As Global.System.DateTime, [class] As Global.System.String) As Person

    Dim newPerson = New Person()

    newPerson.Id = id
    newPerson.FirstName = firstName
    newPerson.LastName = lastName
    newPerson.Gender = gender
    newPerson.Dob = dob
    newPerson.Class = [class]

    Return newPerson
End Function

#Region "Primitive Properties"

    ''' <summary>
    ''' There are no comments for Id in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=true, IsNullable:=false), _
     DataMember()> _
    Public Property Id() As Global.System.Int32
        Get
            Return _Id
        End Get
        Set
            If (_Id <> value) Then
                ReportPropertyChanging("Id")
                _Id = StructuralObject.SetValidValue(value)
                ReportPropertyChanged("Id")
            End If
        End Set
    End Property
    Private _Id As Global.System.Int32
    ''' <summary>
    ''' There are no comments for FirstName in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property FirstName() As Global.System.String
        Get
            Return _FirstName
        End Get
        Set
            ReportPropertyChanging("FirstName")
            _FirstName = StructuralObject.SetValidValue(value, False)
            ReportPropertyChanged("FirstName")
        End Set
    End Property
    Private _FirstName As Global.System.String
    ''' <summary>
    ''' There are no comments for LastName in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property LastName() As Global.System.String
        Get
            Return _LastName
        End Get
        Set
            ReportPropertyChanging("LastName")
            _LastName = StructuralObject.SetValidValue(value, False)
            ReportPropertyChanged("LastName")
        End Set
    End Property
    Private _LastName As Global.System.String
    ''' <summary>
    ''' There are no comments for Gender in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property Gender() As Global.System.String
        Get
            Return _Gender
        End Get
        Set
            ReportPropertyChanging("Gender")
            _Gender = StructuralObject.SetValidValue(value, False)
            ReportPropertyChanged("Gender")
        End Set
    End Property
    Private _Gender As Global.System.String
    ''' <summary>
    ''' There are no comments for Dob in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property Dob() As Global.System.DateTime
        Get
            Return _Dob
        End Get
        Set
            ReportPropertyChanging("Dob")
            _Dob = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("Dob")
        End Set
    End Property
    Private _Dob As Global.System.DateTime
    ''' <summary>
    ''' There are no comments for Reference in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true), _
     DataMember()> _
    Public Property Reference() As Global.System.String
        Get
            Return _Reference
        End Get
        Set
            ReportPropertyChanging("Reference")
            _Reference = StructuralObject.SetValidValue(value, True)
            ReportPropertyChanged("Reference")
        End Set
    End Property
    Private _Reference As Global.System.String
    ''' <summary>
    ''' There are no comments for Class in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property [Class]() As Global.System.String
        Get
            Return _Class
        End Get
        Set
            ReportPropertyChanging("Class")
            _Class = StructuralObject.SetValidValue(value, False)
            ReportPropertyChanged("Class")
        End Set
    End Property
    Private _Class As Global.System.String
    ''' <summary>
    ''' There are no comments for Data in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true), _
     DataMember()> _
    Public Property Data() As Global.System.String
        Get
            Return _Data
        End Get
        Set
            ReportPropertyChanging("Data")
            _Data = StructuralObject.SetValidValue(value, True)
            ReportPropertyChanged("Data")
        End Set
    End Property
    Private _Data As Global.System.String
    ''' <summary>
    ''' There are no comments for Active in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property Active() As Global.System.Boolean
        Get
            Return _Active
        End Get
        Set
            ReportPropertyChanging("Active")
            _Active = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("Active")
        End Set
    End Property
    Private _Active As Global.System.Boolean = True

#End Region

#Region "Navigation Properties"

    ''' <summary>
    ''' There are no comments for People_Tests in the schema.
    ''' </summary>
    <XmlIgnoreAttribute(),
     SoapIgnoreAttribute(),
     DataMemberAttribute(),
     EdmRelationshipNavigationPropertyAttribute("BelrirelMainModel", "FK_People_Tests", "Tests")>
    Public Property Tests() As EntityCollection(Of Test)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of Test)("BelrirelMainModel.FK_People_Tests", "Tests")
        End Get
        Set
            If (value IsNot Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of Test)("BelrirelMainModel.FK_People_Tests", "Tests", value)
            End If
        End Set
    End Property

#End Region

End Class

<Serializable(),
 EdmEntityType(NamespaceName:="BelrirelMainModel", Name:="Test"),
 DataContract(IsReference:=True)>
Public Class Test
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Constructors"

''' <summary> 
''' Initializes a new Test object.
''' </summary>
Public Sub New(ByVal name As String, ByVal data As String, ByVal [date] As Global.System.DateTime, ByVal completionDate As Global.System.DateTime?, ByVal completionState As String)
    MyBase.New()
    Me.Name = name
    Me.Data = data
    Me.Date = [date]
    Me.CompletionDate = completionDate
    Me.CompletionState = completionState
End Sub

Public Sub New()
    Me.New("", "", DateTime.Now, Nothing, "")
End Sub

#End Region

    Public Function GetDataElement(ByVal elementName As String) As String

        Return [Global].GetDataElement(Me.Data, elementName)
    End Function

''' <summary>
''' Create a new Test object.
''' </summary>
''' <param name="id">Initial value of the Id property.</param>
''' <param name="personId">Initial value of the PersonId property.</param>
''' <param name="name">Initial value of the Name property.</param>
''' <param name="date">Initial value of the Date property.</param>
Public Shared Function CreateTest( _
        id As Global.System.Int32, personId As Global.System.Int32, name As Global.System.String, [date] As Global.System.DateTime) As Test

    Dim newTest = New Test()

    newTest.Id = id
    newTest.PersonId = personId
    newTest.Name = name
    newTest.Date = [date]

    Return newTest
End Function

#Region "Primitive Properties"

    ''' <summary>
    ''' There are no comments for Id in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=true, IsNullable:=false), _
     DataMember()> _
    Public Property Id() As Global.System.Int32
        Get
            Return _Id
        End Get
        Set
            If (_Id <> value) Then
                ReportPropertyChanging("Id")
                _Id = StructuralObject.SetValidValue(value)
                ReportPropertyChanged("Id")
            End If
        End Set
    End Property
    Private _Id As Global.System.Int32
    ''' <summary>
    ''' There are no comments for PersonId in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property PersonId() As Global.System.Int32
        Get
            Return _PersonId
        End Get
        Set
            ReportPropertyChanging("PersonId")
            _PersonId = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("PersonId")
        End Set
    End Property
    Private _PersonId As Global.System.Int32
    ''' <summary>
    ''' There are no comments for Name in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property Name() As Global.System.String
        Get
            Return _Name
        End Get
        Set
            ReportPropertyChanging("Name")
            _Name = StructuralObject.SetValidValue(value, False)
            ReportPropertyChanged("Name")
        End Set
    End Property
    Private _Name As Global.System.String
    ''' <summary>
    ''' There are no comments for Data in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true), _
     DataMember()> _
    Public Property Data() As Global.System.String
        Get
            Return _Data
        End Get
        Set
            ReportPropertyChanging("Data")
            _Data = StructuralObject.SetValidValue(value, True)
            ReportPropertyChanged("Data")
        End Set
    End Property
    Private _Data As Global.System.String
    ''' <summary>
    ''' There are no comments for Date in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property [Date]() As Global.System.DateTime
        Get
            Return _Date
        End Get
        Set
            ReportPropertyChanging("Date")
            _Date = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("Date")
        End Set
    End Property
    Private _Date As Global.System.DateTime
    ''' <summary>
    ''' There are no comments for CompletionDate in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true), _
     DataMember()> _
    Public Property CompletionDate() As Global.System.Nullable(Of Global.System.DateTime)
        Get
            Return _CompletionDate
        End Get
        Set
            ReportPropertyChanging("CompletionDate")
            _CompletionDate = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("CompletionDate")
        End Set
    End Property
    Private _CompletionDate As Global.System.Nullable(Of Global.System.DateTime)
    ''' <summary>
    ''' There are no comments for CompletionState in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true), _
     DataMember()> _
    Public Property CompletionState() As Global.System.String
        Get
            Return _CompletionState
        End Get
        Set
            ReportPropertyChanging("CompletionState")
            _CompletionState = StructuralObject.SetValidValue(value, True)
            ReportPropertyChanged("CompletionState")
        End Set
    End Property
    Private _CompletionState As Global.System.String

#End Region

#Region "Navigation Properties"

    ''' <summary>
    ''' There are no comments for People_Tests in the schema.
    ''' </summary>
    <XmlIgnoreAttribute(),
     SoapIgnoreAttribute(),
     DataMemberAttribute(),
     EdmRelationshipNavigationPropertyAttribute("BelrirelMainModel", "FK_People_Tests", "People")>
    Public Property Person() As Person
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Person)("BelrirelMainModel.FK_People_Tests", "People").Value
        End Get
        Set
            CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Person)("BelrirelMainModel.FK_People_Tests", "People").Value = value
        End Set
    End Property

    ''' <summary>
    ''' There are no comments for People_Tests in the schema.
    ''' </summary>
    <BrowsableAttribute(false),
     DataMemberAttribute()>
    Public Property PersonReference() As EntityReference(Of Person)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Person)("BelrirelMainModel.FK_People_Tests", "People")
        End Get
        Set
            If (value IsNot Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of Person)("BelrirelMainModel.FK_People_Tests", "People", value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' There are no comments for Tests_Results in the schema.
    ''' </summary>
    <SoapIgnoreAttribute(),
     XmlIgnoreAttribute(),
     DataMemberAttribute(),
     EdmRelationshipNavigationPropertyAttribute("BelrirelMainModel", "FK_Tests_Results", "Results")>
    Public Property Results() As EntityCollection(Of Result)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedCollection(Of Result)("BelrirelMainModel.FK_Tests_Results", "Results")
        End Get
        Set
            If (value IsNot Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedCollection(Of Result)("BelrirelMainModel.FK_Tests_Results", "Results", value)
            End If
        End Set
    End Property

#End Region

End Class

<Serializable(),
 DataContract(IsReference:=True),
 EdmEntityType(NamespaceName:="BelrirelMainModel", Name:="Result")>
Public Class Result
    Inherits Global.System.Data.Objects.DataClasses.EntityObject

#Region "Constructors"

''' <summary> 
''' Initializes a new Result object.
''' </summary>
Public Sub New(ByVal name As String, ByVal data As String, ByVal [date] As Global.System.DateTime)
    MyBase.New()
    Me.Name = name
    Me.Data = data
    Me.Date = [date]
End Sub

Public Sub New()
    Me.New("", "", DateTime.Now)
End Sub

#End Region

    Public Function GetDataElement(ByVal elementName As String) As String

        Return [Global].GetDataElement(Me.Data, elementName)
    End Function

''' <summary>
''' Create a new Result object.
''' </summary>
''' <param name="id">Initial value of the Id property.</param>
''' <param name="testId">Initial value of the TestId property.</param>
''' <param name="name">Initial value of the Name property.</param>
''' <param name="date">Initial value of the Date property.</param>
Public Shared Function CreateResult( _
        id As Global.System.Int32, testId As Global.System.Int32, name As Global.System.String, [date] As Global.System.DateTime) As Result

    Dim newResult = New Result()

    newResult.Id = id
    newResult.TestId = testId
    newResult.Name = name
    newResult.Date = [date]

    Return newResult
End Function

#Region "Primitive Properties"

    ''' <summary>
    ''' There are no comments for Id in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=true, IsNullable:=false), _
     DataMember()> _
    Public Property Id() As Global.System.Int32
        Get
            Return _Id
        End Get
        Set
            If (_Id <> value) Then
                ReportPropertyChanging("Id")
                _Id = StructuralObject.SetValidValue(value)
                ReportPropertyChanged("Id")
            End If
        End Set
    End Property
    Private _Id As Global.System.Int32
    ''' <summary>
    ''' There are no comments for TestId in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property TestId() As Global.System.Int32
        Get
            Return _TestId
        End Get
        Set
            ReportPropertyChanging("TestId")
            _TestId = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("TestId")
        End Set
    End Property
    Private _TestId As Global.System.Int32
    ''' <summary>
    ''' There are no comments for Name in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property Name() As Global.System.String
        Get
            Return _Name
        End Get
        Set
            ReportPropertyChanging("Name")
            _Name = StructuralObject.SetValidValue(value, False)
            ReportPropertyChanged("Name")
        End Set
    End Property
    Private _Name As Global.System.String
    ''' <summary>
    ''' There are no comments for Data in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=true), _
     DataMember()> _
    Public Property Data() As Global.System.String
        Get
            Return _Data
        End Get
        Set
            ReportPropertyChanging("Data")
            _Data = StructuralObject.SetValidValue(value, True)
            ReportPropertyChanged("Data")
        End Set
    End Property
    Private _Data As Global.System.String
    ''' <summary>
    ''' There are no comments for Date in the schema.
    ''' </summary>
    <EdmScalarProperty(EntityKeyProperty:=false, IsNullable:=false), _
     DataMember()> _
    Public Property [Date]() As Global.System.DateTime
        Get
            Return _Date
        End Get
        Set
            ReportPropertyChanging("Date")
            _Date = StructuralObject.SetValidValue(value)
            ReportPropertyChanged("Date")
        End Set
    End Property
    Private _Date As Global.System.DateTime

#End Region

#Region "Navigation Properties"

    ''' <summary>
    ''' There are no comments for Tests_Results in the schema.
    ''' </summary>
    <EdmRelationshipNavigationPropertyAttribute("BelrirelMainModel", "FK_Tests_Results", "Tests"),
     XmlIgnoreAttribute(),
     SoapIgnoreAttribute(),
     DataMemberAttribute()>
    Public Property Test() As Test
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Test)("BelrirelMainModel.FK_Tests_Results", "Tests").Value
        End Get
        Set
            CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Test)("BelrirelMainModel.FK_Tests_Results", "Tests").Value = value
        End Set
    End Property

    ''' <summary>
    ''' There are no comments for Tests_Results in the schema.
    ''' </summary>
    <DataMemberAttribute(),
     BrowsableAttribute(false)>
    Public Property TestReference() As EntityReference(Of Test)
        Get
            Return CType(Me, IEntityWithRelationships).RelationshipManager.GetRelatedReference(Of Test)("BelrirelMainModel.FK_Tests_Results", "Tests")
        End Get
        Set
            If (value IsNot Nothing) Then
                CType(Me, IEntityWithRelationships).RelationshipManager.InitializeRelatedReference(Of Test)("BelrirelMainModel.FK_Tests_Results", "Tests", value)
            End If
        End Set
    End Property

#End Region

End Class
