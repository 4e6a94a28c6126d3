Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class _TableDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnPersonID As Global.System.Data.DataColumn
        
        Private columnPersonCode As Global.System.Data.DataColumn
        
        Private columnPersonCardID As Global.System.Data.DataColumn
        
        Private columnInitialID As Global.System.Data.DataColumn
        
        Private columnFnameT As Global.System.Data.DataColumn
        
        Private columnLnameT As Global.System.Data.DataColumn
        
        Private columnFnameE As Global.System.Data.DataColumn
        
        Private columnLnameE As Global.System.Data.DataColumn
        
        Private columnCmb1ID As Global.System.Data.DataColumn
        
        Private columnCmb2ID As Global.System.Data.DataColumn
        
        Private columnCmb3ID As Global.System.Data.DataColumn
        
        Private columnCmb4ID As Global.System.Data.DataColumn
        
        Private columnCmb5ID As Global.System.Data.DataColumn
        
        Private columncmb6ID As Global.System.Data.DataColumn
        
        Private columnPositionID As Global.System.Data.DataColumn
        
        Private columnEmpTypeID As Global.System.Data.DataColumn
        
        Private columnContractID As Global.System.Data.DataColumn
        
        Private columnContractBegin As Global.System.Data.DataColumn
        
        Private columnContractExpire As Global.System.Data.DataColumn
        
        Private columnAge As Global.System.Data.DataColumn
        
        Private columnBirthDate As Global.System.Data.DataColumn
        
        Private columnStartDate As Global.System.Data.DataColumn
        
        Private columnPassDate As Global.System.Data.DataColumn
        
        Private columnnumProof As Global.System.Data.DataColumn
        
        Private columnEndDate As Global.System.Data.DataColumn
        
        Private columnWorkOld As Global.System.Data.DataColumn
        
        Private columnTaxID As Global.System.Data.DataColumn
        
        Private columnSSFID As Global.System.Data.DataColumn
        
        Private columnHospitalID As Global.System.Data.DataColumn
        
        Private columnContactNo As Global.System.Data.DataColumn
        
        Private columnIdentityID As Global.System.Data.DataColumn
        
        Private columnIdentityExpire As Global.System.Data.DataColumn
        
        Private columnPFID As Global.System.Data.DataColumn
        
        Private columnSexID As Global.System.Data.DataColumn
        
        Private columnLevelID As Global.System.Data.DataColumn
        
        Private columnCompanyID As Global.System.Data.DataColumn
        
        Private columnChkNation As Global.System.Data.DataColumn
        
        Private columnPassportID As Global.System.Data.DataColumn
        
        Private columnPassportPlace As Global.System.Data.DataColumn
        
        Private columnPassportStart As Global.System.Data.DataColumn
        
        Private columnPassportExpire As Global.System.Data.DataColumn
        
        Private columnPassportMemo As Global.System.Data.DataColumn
        
        Private columnVisaID As Global.System.Data.DataColumn
        
        Private columnVisaPlace As Global.System.Data.DataColumn
        
        Private columnVisaStart As Global.System.Data.DataColumn
        
        Private columnVisaExpire As Global.System.Data.DataColumn
        
        Private columnVisaMemo As Global.System.Data.DataColumn
        
        Private columnAwworkID As Global.System.Data.DataColumn
        
        Private columnAwworkPlace As Global.System.Data.DataColumn
        
        Private columnAwworkStart As Global.System.Data.DataColumn
        
        Private columnAwworkExpire As Global.System.Data.DataColumn
        
        Private columnAwworkMemo As Global.System.Data.DataColumn
        
        Private columnCurrentAddress As Global.System.Data.DataColumn
        
        Private columnCurrentBuilding As Global.System.Data.DataColumn
        
        Private columnCurrentSoi As Global.System.Data.DataColumn
        
        Private columnCurrentRoad As Global.System.Data.DataColumn
        
        Private columnCurrentDistric As Global.System.Data.DataColumn
        
        Private columnCurrentAmphur As Global.System.Data.DataColumn
        
        Private columnCurrentProvince As Global.System.Data.DataColumn
        
        Private columnCurrentPostID As Global.System.Data.DataColumn
        
        Private columnCurrentTel As Global.System.Data.DataColumn
        
        Private columnCurrentNation As Global.System.Data.DataColumn
        
        Private columnCardAddress As Global.System.Data.DataColumn
        
        Private columnCardBuilding As Global.System.Data.DataColumn
        
        Private columnCardSoi As Global.System.Data.DataColumn
        
        Private columnCardRoad As Global.System.Data.DataColumn
        
        Private columnCardDistric As Global.System.Data.DataColumn
        
        Private columnCardAmphur As Global.System.Data.DataColumn
        
        Private columnCardProvince As Global.System.Data.DataColumn
        
        Private columnCardPostID As Global.System.Data.DataColumn
        
        Private columnCardTel As Global.System.Data.DataColumn
        
        Private columnCardNation As Global.System.Data.DataColumn
        
        Private columnMateName As Global.System.Data.DataColumn
        
        Private columnMateAddress As Global.System.Data.DataColumn
        
        Private columnMateAge As Global.System.Data.DataColumn
        
        Private columnnumChild As Global.System.Data.DataColumn
        
        Private columnnumSon As Global.System.Data.DataColumn
        
        Private columnnumDaughter As Global.System.Data.DataColumn
        
        Private columnMateAlive As Global.System.Data.DataColumn
        
        Private columnMateOccupation As Global.System.Data.DataColumn
        
        Private columnMatePosition As Global.System.Data.DataColumn
        
        Private columnMateTel As Global.System.Data.DataColumn
        
        Private columnMateSSF As Global.System.Data.DataColumn
        
        Private columnMateTax As Global.System.Data.DataColumn
        
        Private columnMateIdentity As Global.System.Data.DataColumn
        
        Private columnFatherName As Global.System.Data.DataColumn
        
        Private columnFatherAddress As Global.System.Data.DataColumn
        
        Private columnFatherOccupation As Global.System.Data.DataColumn
        
        Private columnFatherTel As Global.System.Data.DataColumn
        
        Private columnFatherAge As Global.System.Data.DataColumn
        
        Private columnFatherAlive As Global.System.Data.DataColumn
        
        Private columnMotherName As Global.System.Data.DataColumn
        
        Private columnMotherAddress As Global.System.Data.DataColumn
        
        Private columnMotherOccupation As Global.System.Data.DataColumn
        
        Private columnMotherTel As Global.System.Data.DataColumn
        
        Private columnMotherAge As Global.System.Data.DataColumn
        
        Private columnMotherAlive As Global.System.Data.DataColumn
        
        Private columnWedStatus As Global.System.Data.DataColumn
        
        Private columnPosSon As Global.System.Data.DataColumn
        
        Private columnnumMen As Global.System.Data.DataColumn
        
        Private columnnumWomen As Global.System.Data.DataColumn
        
        Private columnBureID As Global.System.Data.DataColumn
        
        Private columnBureExpire As Global.System.Data.DataColumn
        
        Private columnChkDeletePerson As Global.System.Data.DataColumn
        
        Private columnWorkStatusID As Global.System.Data.DataColumn
        
        Private columnResignStatus As Global.System.Data.DataColumn
        
        Private columnSalary As Global.System.Data.DataColumn
        
        Private columnSalary2 As Global.System.Data.DataColumn
        
        Private columnJGID As Global.System.Data.DataColumn
        
        Private columnPersonPic As Global.System.Data.DataColumn
        
        Private columnTypeProcessSalary As Global.System.Data.DataColumn
        
        Private columnMateFname As Global.System.Data.DataColumn
        
        Private columnMateLname As Global.System.Data.DataColumn
        
        Private columnMateInitial As Global.System.Data.DataColumn
        
        Private columnFatherIden As Global.System.Data.DataColumn
        
        Private columnMotherIden As Global.System.Data.DataColumn
        
        Public Event _TableRowChanging As _TableRowChangeEventHandler
        
        Public Event _TableRowChanged As _TableRowChangeEventHandler
        
        Public Event _TableRowDeleting As _TableRowChangeEventHandler
        
        Public Event _TableRowDeleted As _TableRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PersonIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersonID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PersonCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersonCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PersonCardIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersonCardID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InitialIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInitialID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FnameTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFnameT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LnameTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLnameT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FnameEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFnameE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LnameEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLnameE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cmb1IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCmb1ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cmb2IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCmb2ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cmb3IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCmb3ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cmb4IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCmb4ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cmb5IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCmb5ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property cmb6IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncmb6ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmpTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmpTypeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContractIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContractBeginColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractBegin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContractExpireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractExpire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AgeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BirthDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBirthDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PassDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property numProofColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumProof
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property WorkOldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkOld
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TaxIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTaxID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SSFIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSSFID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HospitalIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHospitalID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContactNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContactNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdentityIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentityID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IdentityExpireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIdentityExpire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PFIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPFID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SexIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSexID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LevelIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLevelID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChkNationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChkNation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PassportIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassportID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PassportPlaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassportPlace
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PassportStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassportStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PassportExpireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassportExpire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PassportMemoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPassportMemo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VisaIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisaID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VisaPlaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisaPlace
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VisaStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisaStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VisaExpireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisaExpire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VisaMemoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisaMemo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AwworkIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAwworkID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AwworkPlaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAwworkPlace
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AwworkStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAwworkStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AwworkExpireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAwworkExpire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AwworkMemoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAwworkMemo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentBuildingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentBuilding
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentSoiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentSoi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentRoadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentRoad
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentDistricColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentDistric
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentAmphurColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentAmphur
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentProvince
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentPostIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentPostID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentNationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentNation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardBuildingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardBuilding
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardSoiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardSoi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardRoadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardRoad
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardDistricColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardDistric
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardAmphurColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardAmphur
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardProvince
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardPostIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardPostID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CardNationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCardNation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateAgeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateAge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property numChildColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumChild
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property numSonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumSon
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property numDaughterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumDaughter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateAliveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateAlive
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateOccupationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateOccupation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatePositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatePosition
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateSSFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateSSF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateTax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateIdentityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateIdentity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherOccupationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherOccupation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherAgeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherAge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherAliveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherAlive
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherAddress
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherOccupationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherOccupation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherAgeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherAge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherAliveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherAlive
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property WedStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWedStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PosSonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosSon
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property numMenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumMen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property numWomenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnumWomen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BureIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBureID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BureExpireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBureExpire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChkDeletePersonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChkDeletePerson
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property WorkStatusIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkStatusID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ResignStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResignStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SalaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Salary2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalary2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property JGIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJGID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PersonPicColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPersonPic
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TypeProcessSalaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTypeProcessSalary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateFnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateFname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateLnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateLname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MateInitialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMateInitial
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FatherIdenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatherIden
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MotherIdenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMotherIden
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As _TableRow
            Get
                Return CType(Me.Rows(index),_TableRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub Add_TableRow(ByVal row As _TableRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function Add_TableRow( _
                    ByVal PersonID As Decimal,  _
                    ByVal PersonCode As String,  _
                    ByVal PersonCardID As String,  _
                    ByVal InitialID As Decimal,  _
                    ByVal FnameT As String,  _
                    ByVal LnameT As String,  _
                    ByVal FnameE As String,  _
                    ByVal LnameE As String,  _
                    ByVal Cmb1ID As Decimal,  _
                    ByVal Cmb2ID As Decimal,  _
                    ByVal Cmb3ID As Decimal,  _
                    ByVal Cmb4ID As Decimal,  _
                    ByVal Cmb5ID As Decimal,  _
                    ByVal cmb6ID As Decimal,  _
                    ByVal PositionID As Decimal,  _
                    ByVal EmpTypeID As Decimal,  _
                    ByVal ContractID As Decimal,  _
                    ByVal ContractBegin As Date,  _
                    ByVal ContractExpire As Date,  _
                    ByVal Age As Byte,  _
                    ByVal BirthDate As Date,  _
                    ByVal StartDate As Date,  _
                    ByVal PassDate As Date,  _
                    ByVal numProof As Byte,  _
                    ByVal EndDate As Date,  _
                    ByVal WorkOld As String,  _
                    ByVal TaxID As String,  _
                    ByVal SSFID As String,  _
                    ByVal HospitalID As Decimal,  _
                    ByVal ContactNo As String,  _
                    ByVal IdentityID As String,  _
                    ByVal IdentityExpire As Date,  _
                    ByVal PFID As String,  _
                    ByVal SexID As Decimal,  _
                    ByVal LevelID As Decimal,  _
                    ByVal CompanyID As Decimal,  _
                    ByVal ChkNation As Boolean,  _
                    ByVal PassportID As String,  _
                    ByVal PassportPlace As String,  _
                    ByVal PassportStart As Date,  _
                    ByVal PassportExpire As Date,  _
                    ByVal PassportMemo As String,  _
                    ByVal VisaID As String,  _
                    ByVal VisaPlace As String,  _
                    ByVal VisaStart As Date,  _
                    ByVal VisaExpire As Date,  _
                    ByVal VisaMemo As String,  _
                    ByVal AwworkID As String,  _
                    ByVal AwworkPlace As String,  _
                    ByVal AwworkStart As Date,  _
                    ByVal AwworkExpire As Date,  _
                    ByVal AwworkMemo As String,  _
                    ByVal CurrentAddress As String,  _
                    ByVal CurrentBuilding As String,  _
                    ByVal CurrentSoi As String,  _
                    ByVal CurrentRoad As String,  _
                    ByVal CurrentDistric As Decimal,  _
                    ByVal CurrentAmphur As Decimal,  _
                    ByVal CurrentProvince As Decimal,  _
                    ByVal CurrentPostID As String,  _
                    ByVal CurrentTel As String,  _
                    ByVal CurrentNation As Decimal,  _
                    ByVal CardAddress As String,  _
                    ByVal CardBuilding As String,  _
                    ByVal CardSoi As String,  _
                    ByVal CardRoad As String,  _
                    ByVal CardDistric As Decimal,  _
                    ByVal CardAmphur As Decimal,  _
                    ByVal CardProvince As Decimal,  _
                    ByVal CardPostID As String,  _
                    ByVal CardTel As String,  _
                    ByVal CardNation As Decimal,  _
                    ByVal MateName As String,  _
                    ByVal MateAddress As String,  _
                    ByVal MateAge As Byte,  _
                    ByVal numChild As Byte,  _
                    ByVal numSon As Byte,  _
                    ByVal numDaughter As Byte,  _
                    ByVal MateAlive As Boolean,  _
                    ByVal MateOccupation As Decimal,  _
                    ByVal MatePosition As Decimal,  _
                    ByVal MateTel As String,  _
                    ByVal MateSSF As String,  _
                    ByVal MateTax As String,  _
                    ByVal MateIdentity As String,  _
                    ByVal FatherName As String,  _
                    ByVal FatherAddress As String,  _
                    ByVal FatherOccupation As Decimal,  _
                    ByVal FatherTel As String,  _
                    ByVal FatherAge As Byte,  _
                    ByVal FatherAlive As Boolean,  _
                    ByVal MotherName As String,  _
                    ByVal MotherAddress As String,  _
                    ByVal MotherOccupation As Decimal,  _
                    ByVal MotherTel As String,  _
                    ByVal MotherAge As Byte,  _
                    ByVal MotherAlive As Boolean,  _
                    ByVal WedStatus As Boolean,  _
                    ByVal PosSon As Byte,  _
                    ByVal numMen As Byte,  _
                    ByVal numWomen As Byte,  _
                    ByVal BureID As Decimal,  _
                    ByVal BureExpire As Date,  _
                    ByVal ChkDeletePerson As Boolean,  _
                    ByVal WorkStatusID As Decimal,  _
                    ByVal ResignStatus As Boolean,  _
                    ByVal Salary As Double,  _
                    ByVal Salary2 As Double,  _
                    ByVal JGID As Decimal,  _
                    ByVal PersonPic As Byte(),  _
                    ByVal TypeProcessSalary As String,  _
                    ByVal MateFname As String,  _
                    ByVal MateLname As String,  _
                    ByVal MateInitial As Decimal,  _
                    ByVal FatherIden As String,  _
                    ByVal MotherIden As String) As _TableRow
            Dim row_TableRow As _TableRow = CType(Me.NewRow,_TableRow)
            Dim columnValuesArray() As Object = New Object() {PersonID, PersonCode, PersonCardID, InitialID, FnameT, LnameT, FnameE, LnameE, Cmb1ID, Cmb2ID, Cmb3ID, Cmb4ID, Cmb5ID, cmb6ID, PositionID, EmpTypeID, ContractID, ContractBegin, ContractExpire, Age, BirthDate, StartDate, PassDate, numProof, EndDate, WorkOld, TaxID, SSFID, HospitalID, ContactNo, IdentityID, IdentityExpire, PFID, SexID, LevelID, CompanyID, ChkNation, PassportID, PassportPlace, PassportStart, PassportExpire, PassportMemo, VisaID, VisaPlace, VisaStart, VisaExpire, VisaMemo, AwworkID, AwworkPlace, AwworkStart, AwworkExpire, AwworkMemo, CurrentAddress, CurrentBuilding, CurrentSoi, CurrentRoad, CurrentDistric, CurrentAmphur, CurrentProvince, CurrentPostID, CurrentTel, CurrentNation, CardAddress, CardBuilding, CardSoi, CardRoad, CardDistric, CardAmphur, CardProvince, CardPostID, CardTel, CardNation, MateName, MateAddress, MateAge, numChild, numSon, numDaughter, MateAlive, MateOccupation, MatePosition, MateTel, MateSSF, MateTax, MateIdentity, FatherName, FatherAddress, FatherOccupation, FatherTel, FatherAge, FatherAlive, MotherName, MotherAddress, MotherOccupation, MotherTel, MotherAge, MotherAlive, WedStatus, PosSon, numMen, numWomen, BureID, BureExpire, ChkDeletePerson, WorkStatusID, ResignStatus, Salary, Salary2, JGID, PersonPic, TypeProcessSalary, MateFname, MateLname, MateInitial, FatherIden, MotherIden}
            row_TableRow.ItemArray = columnValuesArray
            Me.Rows.Add(row_TableRow)
            Return row_TableRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As _TableDataTable = CType(MyBase.Clone,_TableDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New _TableDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnPersonID = MyBase.Columns("PersonID")
            Me.columnPersonCode = MyBase.Columns("PersonCode")
            Me.columnPersonCardID = MyBase.Columns("PersonCardID")
            Me.columnInitialID = MyBase.Columns("InitialID")
            Me.columnFnameT = MyBase.Columns("FnameT")
            Me.columnLnameT = MyBase.Columns("LnameT")
            Me.columnFnameE = MyBase.Columns("FnameE")
            Me.columnLnameE = MyBase.Columns("LnameE")
            Me.columnCmb1ID = MyBase.Columns("Cmb1ID")
            Me.columnCmb2ID = MyBase.Columns("Cmb2ID")
            Me.columnCmb3ID = MyBase.Columns("Cmb3ID")
            Me.columnCmb4ID = MyBase.Columns("Cmb4ID")
            Me.columnCmb5ID = MyBase.Columns("Cmb5ID")
            Me.columncmb6ID = MyBase.Columns("cmb6ID")
            Me.columnPositionID = MyBase.Columns("PositionID")
            Me.columnEmpTypeID = MyBase.Columns("EmpTypeID")
            Me.columnContractID = MyBase.Columns("ContractID")
            Me.columnContractBegin = MyBase.Columns("ContractBegin")
            Me.columnContractExpire = MyBase.Columns("ContractExpire")
            Me.columnAge = MyBase.Columns("Age")
            Me.columnBirthDate = MyBase.Columns("BirthDate")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnPassDate = MyBase.Columns("PassDate")
            Me.columnnumProof = MyBase.Columns("numProof")
            Me.columnEndDate = MyBase.Columns("EndDate")
            Me.columnWorkOld = MyBase.Columns("WorkOld")
            Me.columnTaxID = MyBase.Columns("TaxID")
            Me.columnSSFID = MyBase.Columns("SSFID")
            Me.columnHospitalID = MyBase.Columns("HospitalID")
            Me.columnContactNo = MyBase.Columns("ContactNo")
            Me.columnIdentityID = MyBase.Columns("IdentityID")
            Me.columnIdentityExpire = MyBase.Columns("IdentityExpire")
            Me.columnPFID = MyBase.Columns("PFID")
            Me.columnSexID = MyBase.Columns("SexID")
            Me.columnLevelID = MyBase.Columns("LevelID")
            Me.columnCompanyID = MyBase.Columns("CompanyID")
            Me.columnChkNation = MyBase.Columns("ChkNation")
            Me.columnPassportID = MyBase.Columns("PassportID")
            Me.columnPassportPlace = MyBase.Columns("PassportPlace")
            Me.columnPassportStart = MyBase.Columns("PassportStart")
            Me.columnPassportExpire = MyBase.Columns("PassportExpire")
            Me.columnPassportMemo = MyBase.Columns("PassportMemo")
            Me.columnVisaID = MyBase.Columns("VisaID")
            Me.columnVisaPlace = MyBase.Columns("VisaPlace")
            Me.columnVisaStart = MyBase.Columns("VisaStart")
            Me.columnVisaExpire = MyBase.Columns("VisaExpire")
            Me.columnVisaMemo = MyBase.Columns("VisaMemo")
            Me.columnAwworkID = MyBase.Columns("AwworkID")
            Me.columnAwworkPlace = MyBase.Columns("AwworkPlace")
            Me.columnAwworkStart = MyBase.Columns("AwworkStart")
            Me.columnAwworkExpire = MyBase.Columns("AwworkExpire")
            Me.columnAwworkMemo = MyBase.Columns("AwworkMemo")
            Me.columnCurrentAddress = MyBase.Columns("CurrentAddress")
            Me.columnCurrentBuilding = MyBase.Columns("CurrentBuilding")
            Me.columnCurrentSoi = MyBase.Columns("CurrentSoi")
            Me.columnCurrentRoad = MyBase.Columns("CurrentRoad")
            Me.columnCurrentDistric = MyBase.Columns("CurrentDistric")
            Me.columnCurrentAmphur = MyBase.Columns("CurrentAmphur")
            Me.columnCurrentProvince = MyBase.Columns("CurrentProvince")
            Me.columnCurrentPostID = MyBase.Columns("CurrentPostID")
            Me.columnCurrentTel = MyBase.Columns("CurrentTel")
            Me.columnCurrentNation = MyBase.Columns("CurrentNation")
            Me.columnCardAddress = MyBase.Columns("CardAddress")
            Me.columnCardBuilding = MyBase.Columns("CardBuilding")
            Me.columnCardSoi = MyBase.Columns("CardSoi")
            Me.columnCardRoad = MyBase.Columns("CardRoad")
            Me.columnCardDistric = MyBase.Columns("CardDistric")
            Me.columnCardAmphur = MyBase.Columns("CardAmphur")
            Me.columnCardProvince = MyBase.Columns("CardProvince")
            Me.columnCardPostID = MyBase.Columns("CardPostID")
            Me.columnCardTel = MyBase.Columns("CardTel")
            Me.columnCardNation = MyBase.Columns("CardNation")
            Me.columnMateName = MyBase.Columns("MateName")
            Me.columnMateAddress = MyBase.Columns("MateAddress")
            Me.columnMateAge = MyBase.Columns("MateAge")
            Me.columnnumChild = MyBase.Columns("numChild")
            Me.columnnumSon = MyBase.Columns("numSon")
            Me.columnnumDaughter = MyBase.Columns("numDaughter")
            Me.columnMateAlive = MyBase.Columns("MateAlive")
            Me.columnMateOccupation = MyBase.Columns("MateOccupation")
            Me.columnMatePosition = MyBase.Columns("MatePosition")
            Me.columnMateTel = MyBase.Columns("MateTel")
            Me.columnMateSSF = MyBase.Columns("MateSSF")
            Me.columnMateTax = MyBase.Columns("MateTax")
            Me.columnMateIdentity = MyBase.Columns("MateIdentity")
            Me.columnFatherName = MyBase.Columns("FatherName")
            Me.columnFatherAddress = MyBase.Columns("FatherAddress")
            Me.columnFatherOccupation = MyBase.Columns("FatherOccupation")
            Me.columnFatherTel = MyBase.Columns("FatherTel")
            Me.columnFatherAge = MyBase.Columns("FatherAge")
            Me.columnFatherAlive = MyBase.Columns("FatherAlive")
            Me.columnMotherName = MyBase.Columns("MotherName")
            Me.columnMotherAddress = MyBase.Columns("MotherAddress")
            Me.columnMotherOccupation = MyBase.Columns("MotherOccupation")
            Me.columnMotherTel = MyBase.Columns("MotherTel")
            Me.columnMotherAge = MyBase.Columns("MotherAge")
            Me.columnMotherAlive = MyBase.Columns("MotherAlive")
            Me.columnWedStatus = MyBase.Columns("WedStatus")
            Me.columnPosSon = MyBase.Columns("PosSon")
            Me.columnnumMen = MyBase.Columns("numMen")
            Me.columnnumWomen = MyBase.Columns("numWomen")
            Me.columnBureID = MyBase.Columns("BureID")
            Me.columnBureExpire = MyBase.Columns("BureExpire")
            Me.columnChkDeletePerson = MyBase.Columns("ChkDeletePerson")
            Me.columnWorkStatusID = MyBase.Columns("WorkStatusID")
            Me.columnResignStatus = MyBase.Columns("ResignStatus")
            Me.columnSalary = MyBase.Columns("Salary")
            Me.columnSalary2 = MyBase.Columns("Salary2")
            Me.columnJGID = MyBase.Columns("JGID")
            Me.columnPersonPic = MyBase.Columns("PersonPic")
            Me.columnTypeProcessSalary = MyBase.Columns("TypeProcessSalary")
            Me.columnMateFname = MyBase.Columns("MateFname")
            Me.columnMateLname = MyBase.Columns("MateLname")
            Me.columnMateInitial = MyBase.Columns("MateInitial")
            Me.columnFatherIden = MyBase.Columns("FatherIden")
            Me.columnMotherIden = MyBase.Columns("MotherIden")
        End Sub
        
    End Class
    
End Class
