Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class _TableRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LnameT() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.LnameTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LnameT' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.LnameTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FnameE() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.FnameEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FnameE' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.FnameEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LnameE() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.LnameEColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LnameE' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.LnameEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmb1ID() As Decimal
            Get
                Return CType(Me(Me.table_Table.Cmb1IDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.Cmb1IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmb2ID() As Decimal
            Get
                Return CType(Me(Me.table_Table.Cmb2IDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.Cmb2IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmb3ID() As Decimal
            Get
                Return CType(Me(Me.table_Table.Cmb3IDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.Cmb3IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmb4ID() As Decimal
            Get
                Return CType(Me(Me.table_Table.Cmb4IDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.Cmb4IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmb5ID() As Decimal
            Get
                Return CType(Me(Me.table_Table.Cmb5IDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.Cmb5IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property cmb6ID() As Decimal
            Get
                Return CType(Me(Me.table_Table.cmb6IDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.cmb6IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PositionID() As Decimal
            Get
                Return CType(Me(Me.table_Table.PositionIDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.PositionIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EmpTypeID() As Decimal
            Get
                Return CType(Me(Me.table_Table.EmpTypeIDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.EmpTypeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ContractID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.ContractIDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.ContractIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ContractBegin() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.ContractBeginColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractBegin' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.ContractBeginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ContractExpire() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.ContractExpireColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractExpire' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.ContractExpireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Age() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.AgeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Age' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.AgeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BirthDate() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.BirthDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BirthDate' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.BirthDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StartDate() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.StartDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartDate' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.StartDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PassDate() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.PassDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PassDate' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PassDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property numProof() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.numProofColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'numProof' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.numProofColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EndDate() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.EndDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndDate' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.EndDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property WorkOld() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.WorkOldColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WorkOld' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.WorkOldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TaxID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.TaxIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TaxID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.TaxIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SSFID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.SSFIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SSFID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.SSFIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HospitalID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.HospitalIDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HospitalID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.HospitalIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ContactNo() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.ContactNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContactNo' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.ContactNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdentityID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.IdentityIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IdentityID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.IdentityIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IdentityExpire() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.IdentityExpireColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IdentityExpire' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.IdentityExpireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PFID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.PFIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PFID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PFIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SexID() As Decimal
            Get
                Return CType(Me(Me.table_Table.SexIDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.SexIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LevelID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.LevelIDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LevelID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.LevelIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CompanyID() As Decimal
            Get
                Return CType(Me(Me.table_Table.CompanyIDColumn),Decimal)
            End Get
            Set
                Me(Me.table_Table.CompanyIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ChkNation() As Boolean
            Get
                Return CType(Me(Me.table_Table.ChkNationColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.ChkNationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PassportID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.PassportIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PassportID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PassportIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PassportPlace() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.PassportPlaceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PassportPlace' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PassportPlaceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PassportStart() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.PassportStartColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PassportStart' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PassportStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PassportExpire() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.PassportExpireColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PassportExpire' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PassportExpireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PassportMemo() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.PassportMemoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PassportMemo' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PassportMemoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VisaID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.VisaIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VisaID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.VisaIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VisaPlace() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.VisaPlaceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VisaPlace' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.VisaPlaceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VisaStart() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.VisaStartColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VisaStart' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.VisaStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VisaExpire() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.VisaExpireColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VisaExpire' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.VisaExpireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VisaMemo() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.VisaMemoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VisaMemo' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.VisaMemoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AwworkID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.AwworkIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AwworkID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.AwworkIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AwworkPlace() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.AwworkPlaceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AwworkPlace' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.AwworkPlaceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AwworkStart() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.AwworkStartColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AwworkStart' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.AwworkStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AwworkExpire() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.AwworkExpireColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AwworkExpire' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.AwworkExpireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AwworkMemo() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.AwworkMemoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AwworkMemo' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.AwworkMemoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentAddress() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentAddress' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentBuilding() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentBuildingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentBuilding' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentBuildingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentSoi() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentSoiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentSoi' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentSoiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentRoad() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentRoadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentRoad' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentRoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentDistric() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentDistricColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentDistric' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentDistricColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentAmphur() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentAmphurColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentAmphur' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentAmphurColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
