Option Compare Text

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class _TableRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentProvince() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentProvinceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentProvince' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentProvinceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentPostID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentPostIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentPostID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentPostIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentTel() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentTel' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CurrentNation() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CurrentNationColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CurrentNation' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CurrentNationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardAddress() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardAddress' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardBuilding() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardBuildingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardBuilding' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardBuildingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardSoi() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardSoiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardSoi' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardSoiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardRoad() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardRoadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardRoad' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardRoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardDistric() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardDistricColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardDistric' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardDistricColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardAmphur() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardAmphurColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardAmphur' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardAmphurColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardProvince() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardProvinceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardProvince' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardProvinceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardPostID() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardPostIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardPostID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardPostIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardTel() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardTel' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CardNation() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.CardNationColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CardNation' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.CardNationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateName() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateName' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateAddress() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateAddress' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateAge() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateAgeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateAge' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateAgeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property numChild() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.numChildColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'numChild' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.numChildColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property numSon() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.numSonColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'numSon' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.numSonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property numDaughter() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.numDaughterColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'numDaughter' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.numDaughterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateAlive() As Boolean
            Get
                Return CType(Me(Me.table_Table.MateAliveColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.MateAliveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateOccupation() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateOccupationColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateOccupation' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateOccupationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatePosition() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.MatePositionColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatePosition' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MatePositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateTel() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateTel' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateSSF() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateSSFColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateSSF' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateSSFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateTax() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateTaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateTax' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MateIdentity() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MateIdentityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MateIdentity' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MateIdentityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FatherName() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.FatherNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FatherName' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.FatherNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FatherAddress() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.FatherAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FatherAddress' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.FatherAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FatherOccupation() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.FatherOccupationColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FatherOccupation' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.FatherOccupationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FatherTel() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.FatherTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FatherTel' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.FatherTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FatherAge() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.FatherAgeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FatherAge' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.FatherAgeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FatherAlive() As Boolean
            Get
                Return CType(Me(Me.table_Table.FatherAliveColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.FatherAliveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotherName() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MotherNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotherName' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MotherNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotherAddress() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MotherAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotherAddress' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MotherAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotherOccupation() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.MotherOccupationColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotherOccupation' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MotherOccupationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotherTel() As String
            Get
                Try 
                    Return CType(Me(Me.table_Table.MotherTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotherTel' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MotherTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotherAge() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.MotherAgeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotherAge' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.MotherAgeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MotherAlive() As Boolean
            Get
                Return CType(Me(Me.table_Table.MotherAliveColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.MotherAliveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property WedStatus() As Boolean
            Get
                Return CType(Me(Me.table_Table.WedStatusColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.WedStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PosSon() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.PosSonColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PosSon' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.PosSonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property numMen() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.numMenColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'numMen' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.numMenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property numWomen() As Byte
            Get
                Try 
                    Return CType(Me(Me.table_Table.numWomenColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'numWomen' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.numWomenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BureID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.BureIDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BureID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.BureIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BureExpire() As Date
            Get
                Try 
                    Return CType(Me(Me.table_Table.BureExpireColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BureExpire' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.BureExpireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ChkDeletePerson() As Boolean
            Get
                Return CType(Me(Me.table_Table.ChkDeletePersonColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.ChkDeletePersonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property WorkStatusID() As Decimal
            Get
                Try 
                    Return CType(Me(Me.table_Table.WorkStatusIDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WorkStatusID' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.WorkStatusIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ResignStatus() As Boolean
            Get
                Return CType(Me(Me.table_Table.ResignStatusColumn),Boolean)
            End Get
            Set
                Me(Me.table_Table.ResignStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Salary() As Double
            Get
                Try 
                    Return CType(Me(Me.table_Table.SalaryColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Salary' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.SalaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Salary2() As Double
            Get
                Try 
                    Return CType(Me(Me.table_Table.Salary2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Salary2' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.table_Table.Salary2Column) = value
            End Set
        End Property
        
    End Class
    
End Class
