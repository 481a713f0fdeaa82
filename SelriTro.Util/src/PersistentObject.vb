' Deletes an XPO object only when none of its non-aggregated associations still holds a reference,
' and otherwise tells the user and returns False. After the delete it either commits the unit of
' work or, when the caller opened a transaction on it, commits that transaction.
#Region " Import "

Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB.Exceptions
Imports DevExpress.Utils

#End Region

Public Module PersistentObject

    Public Function EliminaRecord(ByVal obj As XPObject, ByVal unitofwork1 As UnitOfWork, Optional ByVal usaTransazione As Boolean = False) As Boolean

        Dim CollectCorrelated As System.Collections.ICollection = unitofwork1.CollectReferencingObjects(obj)
        Dim HasLink As Boolean = False

        For Each mi As DevExpress.Xpo.Metadata.XPMemberInfo In obj.ClassInfo.AssociationListProperties
            ' Aggregated members are skipped because XPO deletes them with the owner; a non-list
            ' value counts as a link whenever it is set, a list only when it has items.
            If (mi.IsAssociation Or mi.IsAssociationList) And (Not mi.IsAggregated) Then
                Dim aList As Object = mi.GetValue(obj)
                If Not aList Is Nothing Then
                    Dim l As IList = TryCast(aList, IList)
                    If l Is Nothing Then
                        HasLink = True
                        Exit For
                    Else
                        If l.Count > 0 Then
                            HasLink = True
                            Exit For
                        End If
                    End If
                End If
            End If
        Next mi

        If HasLink Then
            Xm(Traduzione.Rl(9038), Nothing, False, True, MessageBoxButtons.OK, SelriTro.Util.Dichiarazioni.EnumCaptionMessaggio.Errore)
            Return False
        End If

        obj.Delete()

        If Not usaTransazione Then
            Try
                ' A locking conflict is passed to the user prompt, and the function still returns
                ' True.
                unitofwork1.CommitChanges()
            Catch ex As LockingException
                SelriTro.Util.Database.UnitOfWork_LockingException(Nothing, unitofwork1)
            End Try
        Else
            unitofwork1.CommitTransaction()
        End If

        Return True

    End Function

End Module
