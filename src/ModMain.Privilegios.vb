' Decides whether the current user may use a feature, identified by an integer location code
' passed to ValidarPrivilegios. The shared Quien_es value is split into a two-character user type
' and a key string made of the remaining characters. The user type selects one of seven rule sets.
' Within a set, a location code is either granted or denied outright, or turned into a key
' position that CalcPrivilegios checks against the key string. Type 25 allows everything, type 24
' allows any code it does not list, and types 23, 22, 20, 19 and every other type deny unlisted
' codes. Quien_es must be filled before any call, because the result depends only on it and on the
' code passed in.
Imports Clinicas.Leer_Parametros
Imports Clinicas.RecomendacionesNOM
Imports Clinicas.HCRx_SharedCode
Imports Clinicas.HCRx_ClassGlobal
Imports Clinicas.HCRx_C_InterpretacionesExamenes
Imports System.Drawing.Printing
Imports Clinicas.Sincronizar
Imports System.Security.Cryptography

Partial Module ModMain

    ''' <summary>
    ''' Returns True when access to location ubica is granted. The result is assigned through the
    ''' function name. Each branch except type 25 first sets it to False, so a branch grants only
    ''' when a Case matches and, for key-checked cases, CalcPrivilegios returns True for that
    ''' position. Select Case runs only the first Case that matches, so a code added to a branch a
    ''' second time would never reach its later entry.
    ''' </summary>
    Function ValidarPrivilegios(ubica As Integer) As Boolean
        Dim tipo_usr As String
        Dim strClave As String
        ' The first two characters hold the user type. Comparing this String with the integer
        ' literals below compiles only with Option Strict off, and the string is then converted to
        ' a number. A value such as "07" therefore equals 7 and, matching none of the listed
        ' types, falls to the final branch.
        tipo_usr = Left(Quien_es, 2)
        ' Everything from the third character on is the key string handed to CalcPrivilegios. Its
        ' positions mean different things for each user type: position 0 is checked for code 1
        ' under type 24, for code 22 under type 22 and for code 78 under type 19.
        strClave = Mid(Quien_es, 3)
        If tipo_usr = 25 Then
            ' Type 25 is granted every code without consulting the key string.
            ValidarPrivilegios = True
        ElseIf tipo_usr = 24 Then
            ' Type 24 checks listed codes against key positions 0 to 25. It always denies a fixed
            ' list of codes and allows every other code.
            ValidarPrivilegios = False
            ' The key position grows by one with each Case in order, except that codes 9 and 84
            ' share a single Case.
            Select Case ubica
                Case 1 'Crear Clinicas
                    ' Code 1 uses position 0 only for this type; type 20 grants code 1 without any
                    ' key.
                    If CalcPrivilegios(strClave, 0) = True Then
                        ValidarPrivilegios = True
                    End If
                ' Codes 9 and 84 share key position 1, so whatever grants one also grants the
                ' other.
                Case 9, 84 'Cambiar clave y cambiar TasaIVA por ahora solo cambiar clave
                    If CalcPrivilegios(strClave, 1) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 35 'Registro y lectura rx
                    If CalcPrivilegios(strClave, 2) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 33 'Cambiar nombres de cristales
                    If CalcPrivilegios(strClave, 3) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 47 'Cambiar nombres de armazones/Matrices
                    If CalcPrivilegios(strClave, 4) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 48 'Cambiar nombres de servicios
                    If CalcPrivilegios(strClave, 5) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 51 'Cambiar monturas
                    If CalcPrivilegios(strClave, 6) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 29 'Cambiar material de lentes de contacto
                    If CalcPrivilegios(strClave, 7) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 58 'Cambiar nombres de areas
                    If CalcPrivilegios(strClave, 8) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 8 'Cambiar nombres de  pasillos
                    If CalcPrivilegios(strClave, 9) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 59 'Cambiar nombres de divisiones
                    If CalcPrivilegios(strClave, 10) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 57 'Cambiar nombres de clasificaciones
                    If CalcPrivilegios(strClave, 11) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 60 'Cambiar nombres de familia de productos
                    If CalcPrivilegios(strClave, 12) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 55 'Cambiar nombres de distintivos
                    If CalcPrivilegios(strClave, 13) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 43 'Cambiar nombres de proveedores 
                    If CalcPrivilegios(strClave, 14) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 11 'Cambiar nombres de origen 
                    If CalcPrivilegios(strClave, 15) = True Then
                        ValidarPrivilegios = True
                    End If
                ' Codes 72, 80, 89 and 90 carry the same label but check separate positions 16 to
                ' 19, so each can be granted on its own.
                Case 72 'Tablas generales 
                    If CalcPrivilegios(strClave, 16) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 80 'Tablas generales 
                    If CalcPrivilegios(strClave, 17) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 89 'Tablas generales 
                    If CalcPrivilegios(strClave, 18) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 90 'Tablas generales 
                    If CalcPrivilegios(strClave, 19) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 41 'Reporte caja 
                    If CalcPrivilegios(strClave, 20) = True Then
                        ValidarPrivilegios = True
                    End If
                ' Code 115 uses position 21 here, position 29 for type 22 and position 14 for type
                ' 19.
                Case 115 'Corregir errores
                    If CalcPrivilegios(strClave, 21) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 105 'Cancelar recibos
                    If CalcPrivilegios(strClave, 22) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 12 'Configurar marcos para optometras 
                    If CalcPrivilegios(strClave, 23) = True Then
                        ValidarPrivilegios = True
                    End If
                ' Codes 36 and 121 also share a label but map to positions 24 and 25.
                Case 36 'Es la fecha de los registros Rx
                    If CalcPrivilegios(strClave, 24) = True Then
                        ValidarPrivilegios = True
                    End If
                Case 121 'Es la fecha de los registros Rx
                    If CalcPrivilegios(strClave, 25) = True Then
                        ValidarPrivilegios = True
                    End If
                ' These codes are refused for type 24 whatever the key holds. A code must appear
                ' in this list to be refused, because the Case Else that follows allows everything
                ' else.
                Case 3, 26, 27, 28, 50, 69, 71, 77, 79, 85
                    ValidarPrivilegios = False
                Case Else
                    ' Default allow: a new code reaching a type 24 user is granted unless a Case
                    ' above is added for it.
                    ValidarPrivilegios = True
            End Select
        ElseIf tipo_usr = 23 Then
            ' Type 23 checks only code 1000 against the key, at position 2. A fixed list of codes
            ' is granted without the key, and every other code is denied.
            ValidarPrivilegios = False
            Select Case ubica
                Case 1000
                    If CalcPrivilegios(strClave, 2) = True Then
                        ValidarPrivilegios = True
                    End If
                ' Code 80 is granted here outright, while type 24 needs key position 17 for it and
                ' type 23 never uses positions 17 onward.
                Case 2, 7, 10, 14, 17, 18, 20, 31, 34, 37, 38, 40, 49, 70, 74, 75, 78, 80, 81, 83, 108
                    ValidarPrivilegios = True
                Case Else
                    ValidarPrivilegios = False
            End Select
        ElseIf tipo_usr = 22 Then
            ' Type 22 maps each listed code to one key position from 0 to 42, following the order
            ' of the Cases, and denies unlisted codes. Like types 19 and the final branch, it uses
            ' the Boolean from CalcPrivilegios directly rather than comparing it with True, which
            ' gives the same outcome.
            ValidarPrivilegios = False
            Select Case ubica
                Case 22 'Planes de pago
                    If CalcPrivilegios(strClave, 0) Then
                        ValidarPrivilegios = True
                    End If
                Case 78 'Dar doctor de baja
                    If CalcPrivilegios(strClave, 1) Then
                        ValidarPrivilegios = True
                    End If
                Case 24 'Mantenimiento optometros
                    If CalcPrivilegios(strClave, 2) Then
                        ValidarPrivilegios = True
                    End If
                Case 76 'Cambiar tipo de usuario
                    If CalcPrivilegios(strClave, 3) Then
                        ValidarPrivilegios = True
                    End If
                Case 25 'Cambiar clave usuario
                    If CalcPrivilegios(strClave, 4) Then
                        ValidarPrivilegios = True
                    End If
                Case 41 'Generar reportes
                    If CalcPrivilegios(strClave, 5) Then
                        ValidarPrivilegios = True
                    End If
                Case 21 'Configurar Usuarios del Sist.
                    If CalcPrivilegios(strClave, 6) Then
                        ValidarPrivilegios = True
                    End If
                Case 16 'Ver Deudas
                    If CalcPrivilegios(strClave, 7) Then
                        ValidarPrivilegios = True
                    End If
                Case 66 ' VentasxTomador
                    If CalcPrivilegios(strClave, 8) Then
                        ValidarPrivilegios = True
                    End If
                Case 20 'Consultar clientes
                    If CalcPrivilegios(strClave, 9) Then
                        ValidarPrivilegios = True
                    End If
                Case 75 'Cambio Operadora
                    If CalcPrivilegios(strClave, 10) Then
                        ValidarPrivilegios = True
                    End If
                Case 81 'Tabla de Status Documento
                    If CalcPrivilegios(strClave, 11) Then
                        ValidarPrivilegios = True
                    End If
                Case 10 'Tabla Condicion Pago
                    If CalcPrivilegios(strClave, 12) Then
                        ValidarPrivilegios = True
                    End If
                ' Changing a position number here affects only type 22 users, because every branch
                ' keeps its own code-to-position mapping.
                Case 67 ' Enviar Facturas a Escudo
                    If CalcPrivilegios(strClave, 13) Then
                        ValidarPrivilegios = True
                    End If
                Case 2 'Imprimir para impresora matricial Nota
                    If CalcPrivilegios(strClave, 14) Then
                        ValidarPrivilegios = True
                    End If
                Case 63 'Tabla de REtencion
                    If CalcPrivilegios(strClave, 15) Then
                        ValidarPrivilegios = True
                    End If
                Case 31 'Tabla Sector Economico
                    If CalcPrivilegios(strClave, 16) Then
                        ValidarPrivilegios = True
                    End If
                Case 42 'Tabla Tipo CxC
                    If CalcPrivilegios(strClave, 17) Then
                        ValidarPrivilegios = True
                    End If
                Case 52 'Tabla Vendedores
                    If CalcPrivilegios(strClave, 18) Then
                        ValidarPrivilegios = True
                    End If
                Case 30 'Tabla Tasas
                    If CalcPrivilegios(strClave, 19) Then
                        ValidarPrivilegios = True
                    End If
                Case 86 'Tabla Canales
                    If CalcPrivilegios(strClave, 20) Then
                        ValidarPrivilegios = True
                    End If
                Case 87 'Tabla Regiones
                    If CalcPrivilegios(strClave, 21) Then
                        ValidarPrivilegios = True
                    End If
                Case 92 'Tabla Tipo Empresa
                    If CalcPrivilegios(strClave, 22) Then
                        ValidarPrivilegios = True
                    End If
                ' Code 1000 uses position 23 here, but position 2 for type 23, 24 for type 19 and
                ' 10 for the final branch.
                Case 1000 ' Tablas de Configuracion
                    If CalcPrivilegios(strClave, 23) Then
                        ValidarPrivilegios = True
                    End If
                Case 111 'Tabla Especialidades
                    If CalcPrivilegios(strClave, 24) Then
                        ValidarPrivilegios = True
                    End If
                ' Codes 52 and 17 carry the same label yet check positions 18 and 25, so each
                ' needs its own character set in the key.
                Case 17 ' Tabla Vendedores
                    If CalcPrivilegios(strClave, 25) Then
                        ValidarPrivilegios = True
                    End If
                Case 37 ' Tabla Tipo Persona
                    If CalcPrivilegios(strClave, 26) Then
                        ValidarPrivilegios = True
                    End If
                Case 108 'Tabla Tipo Cliente
                    If CalcPrivilegios(strClave, 27) Then
                        ValidarPrivilegios = True
                    End If
                Case 114 'Tabla Tipo Perfil
                    If CalcPrivilegios(strClave, 28) Then
                        ValidarPrivilegios = True
                    End If
                Case 115 'Tabla Tipo Laboratorios
                    If CalcPrivilegios(strClave, 29) Then
                        ValidarPrivilegios = True
                    End If
                Case 1002 'Tabla Tipos de Registro
                    If CalcPrivilegios(strClave, 30) Then
                        ValidarPrivilegios = True
                    End If
                Case 116 'Tabla Personal Salud
                    If CalcPrivilegios(strClave, 31) Then
                        ValidarPrivilegios = True
                    End If
                Case 117 'Tabla Trato Cliente
                    If CalcPrivilegios(strClave, 32) Then
                        ValidarPrivilegios = True
                    End If
                Case 1001 'Configuracion Color Evento Citas
                    If CalcPrivilegios(strClave, 33) Then
                        ValidarPrivilegios = True
                    End If
                Case 118 'Configuracion Modo de Pago
                    If CalcPrivilegios(strClave, 34) Then
                        ValidarPrivilegios = True
                    End If
                Case 23 'Datos EMPRESA
                    If CalcPrivilegios(strClave, 35) Then
                        ValidarPrivilegios = True
                    End If
                ' Code 119 uses position 36 here and position 14 in the final branch; type 19 has
                ' no Case for it and so denies it.
                Case 119 'Cambio MODO RED <=> STANDALONE
                    If CalcPrivilegios(strClave, 36) Then
                        ValidarPrivilegios = True
                    End If
                Case 94 'CENTRO DE SALUD
                    If CalcPrivilegios(strClave, 37) Then
                        ValidarPrivilegios = True
                    End If
                Case 106 'Parentescos y Cobro de Servicios
                    If CalcPrivilegios(strClave, 38) Then
                        ValidarPrivilegios = True
                    End If
                Case 104 'Clientes Referidos
                    If CalcPrivilegios(strClave, 39) Then
                        ValidarPrivilegios = True
                    End If
                Case 5 'Ciudades
                    If CalcPrivilegios(strClave, 40) Then
                        ValidarPrivilegios = True
                    End If
                Case 13 'Tipos de lentes de contacto
                    If CalcPrivilegios(strClave, 41) Then
                        ValidarPrivilegios = True
                    End If
                Case 120 'Tipos de Operaciones Quirurgicas
                    If CalcPrivilegios(strClave, 42) Then
                        ValidarPrivilegios = True
                    End If
                Case Else
                    ValidarPrivilegios = False
            End Select
        ElseIf tipo_usr = 20 Then
            ' Type 20 never consults the key: codes in a fixed list are granted and all others are
            ' denied.
            ValidarPrivilegios = False
            Select Case ubica
                ' Code 1 is in this list, so type 20 receives it outright, while type 24 needs key
                ' position 0 for it.
                Case 1, 2, 3, 4, 6, 26, 27, 28, 38, 45, 49, 50, 51, 54, 57, 60, 64, 69, 71, 76, 77, 82, 85, 86
                    ValidarPrivilegios = True
                Case Else
                    ValidarPrivilegios = False
            End Select
        ElseIf tipo_usr = 19 Then
            ' Type 19 denies anything not listed. Its key positions run from 0 to 42.
            ValidarPrivilegios = False
            ' Code 78 takes position 0 here, whereas type 22 and the final branch both put code 78
            ' at position 1.
            Select Case ubica
                Case 78 'Dar fichas de baja
                    If CalcPrivilegios(strClave, 0) Then
                        ValidarPrivilegios = True
                    End If
                Case 42 'Generar Proforma
                    If CalcPrivilegios(strClave, 1) Then
                        ValidarPrivilegios = True
                    End If
                Case 22 'Planes de Pago
                    If CalcPrivilegios(strClave, 2) Then
                        ValidarPrivilegios = True
                    End If
                Case 86 'Imprimir Nota Cardex
                    If CalcPrivilegios(strClave, 3) Then
                        ValidarPrivilegios = True
                    End If
                Case 87 'Cambiar descrip. del item 
                    If CalcPrivilegios(strClave, 4) Then
                        ValidarPrivilegios = True
                    End If
                Case 20 'Historia Clinica - Solo para ver.
                    If CalcPrivilegios(strClave, 5) Then
                        ValidarPrivilegios = True
                    End If
                Case 5 'Registro Rx.
                    If CalcPrivilegios(strClave, 6) Then
                        ValidarPrivilegios = True
                    End If
                Case 75 'Deudas
                    If CalcPrivilegios(strClave, 7) Then
                        ValidarPrivilegios = True
                    End If
                Case 2 'Registrar INGRESOS
                    If CalcPrivilegios(strClave, 8) Then
                        ValidarPrivilegios = True
                    End If
                ' No Case in this branch passes position 9: code 2 uses 8 and code 7 jumps to 10.
                Case 7 'CAIDA DESDE PROFORMA
                    If CalcPrivilegios(strClave, 10) Then
                        ValidarPrivilegios = True
                    End If
                Case 62 'Tildar Revision OD-OI
                    If CalcPrivilegios(strClave, 11) Then
                        ValidarPrivilegios = True
                    End If
                ' Position 12 is skipped as well: code 62 uses 11 and code 10 uses 13.
                Case 10 'Registrar Diagnostico
                    If CalcPrivilegios(strClave, 13) Then
                        ValidarPrivilegios = True
                    End If
                Case 115 'Corregir Errores
                    If CalcPrivilegios(strClave, 14) Then
                        ValidarPrivilegios = True
                    End If
                ' Code 1001 uses position 15 here and position 33 for type 22.
                Case 1001
                    If CalcPrivilegios(strClave, 15) Then
                        ValidarPrivilegios = True
                    End If
                Case 55
                    If CalcPrivilegios(strClave, 16) Then
                        ValidarPrivilegios = True
                    End If
                Case 112 'Ver proformas
                    If CalcPrivilegios(strClave, 17) Then
                        ValidarPrivilegios = True
                    End If
                Case 63 ' Ver Anular Facturas
                    If CalcPrivilegios(strClave, 18) Then
                        ValidarPrivilegios = True
                    End If
                Case 92 ' Tipo Empresa
                    If CalcPrivilegios(strClave, 19) Then
                        ValidarPrivilegios = True
                    End If
                Case 31 'Sector economico
                    If CalcPrivilegios(strClave, 20) Then
                        ValidarPrivilegios = True
                    End If
                Case 103
                    If CalcPrivilegios(strClave, 21) Then
                        ValidarPrivilegios = True
                    End If
                Case 111 'Tabla Especialidades
                    If CalcPrivilegios(strClave, 22) Then
                        ValidarPrivilegios = True
                    End If
                Case 17 'Tabla Vendedores
                    If CalcPrivilegios(strClave, 23) Then
                        ValidarPrivilegios = True
                    End If
                Case 1000 'Tablas de Configuracion
                    If CalcPrivilegios(strClave, 24) Then
                        ValidarPrivilegios = True
                    End If
                Case 24 'Mantenimiento Optometras
                    If CalcPrivilegios(strClave, 25) Then
                        ValidarPrivilegios = True
                    End If
                Case 37 'Tabla Tipo Persona
                    If CalcPrivilegios(strClave, 26) Then
                        ValidarPrivilegios = True
                    End If
                Case 108 'Tabla Tipo Cliente
                    If CalcPrivilegios(strClave, 27) Then
                        ValidarPrivilegios = True
                    End If
                Case 113 'Crear, Borrar citas
                    If CalcPrivilegios(strClave, 28) Then
                        ValidarPrivilegios = True
                    End If
                Case 114 'Tabla Tipo Perfil
                    If CalcPrivilegios(strClave, 29) Then
                        ValidarPrivilegios = True
                    End If
                Case 1002 'Tabla Tipos de Registro
                    If CalcPrivilegios(strClave, 30) Then
                        ValidarPrivilegios = True
                    End If
                Case 116 'Tabla Tipo Trato Cliente
                    If CalcPrivilegios(strClave, 31) Then
                        ValidarPrivilegios = True
                    End If
                ' Code 117 checks position 32 here, the same position type 22 uses for code 117.
                Case 117 'Cambiar tipo de usuario y cambiar clave
                    If CalcPrivilegios(strClave, 32) Then
                        ValidarPrivilegios = True
                    End If
                Case 118 'Configuracion Modo de Pago
                    If CalcPrivilegios(strClave, 33) Then
                        ValidarPrivilegios = True
                    End If
                Case 23 'Datos EMPRESA
                    If CalcPrivilegios(strClave, 34) Then
                        ValidarPrivilegios = True
                    End If
                Case 94 'CENTRO DE SALUD
                    If CalcPrivilegios(strClave, 35) Then
                        ValidarPrivilegios = True
                    End If
                Case 106 'Parentescos y Cobro de Servicios
                    If CalcPrivilegios(strClave, 36) Then
                        ValidarPrivilegios = True
                    End If
                Case 12 'Configurar marcos para optometras
                    If CalcPrivilegios(strClave, 37) Then
                        ValidarPrivilegios = True
                    End If
                Case 36 'Es la fecha de los registros Rx
                    If CalcPrivilegios(strClave, 38) Then
                        ValidarPrivilegios = True
                    End If
                Case 11 'Cambiar nombre de origenes
                    If CalcPrivilegios(strClave, 39) Then
                        ValidarPrivilegios = True
                    End If
                Case 70 'Ver vales 
                    If CalcPrivilegios(strClave, 40) Then
                        ValidarPrivilegios = True
                    End If
                Case 13 'Tipos de lentes de contacto
                    If CalcPrivilegios(strClave, 41) Then
                        ValidarPrivilegios = True
                    End If
                Case 120 'Tipos de Operaciones Quirurgicas
                    If CalcPrivilegios(strClave, 42) Then
                        ValidarPrivilegios = True
                    End If
                Case Else
                    ValidarPrivilegios = False
            End Select
        Else
            ' Any user type other than 25, 24, 23, 22, 20 and 19 lands here. Codes map to
            ' positions 0 to 14, plus code 106 at position 36, and unlisted codes are denied.
            ValidarPrivilegios = False
            Select Case ubica
                Case 22 'Planes de Pago
                    If CalcPrivilegios(strClave, 0) Then
                        ValidarPrivilegios = True
                    End If
                Case 78 'Dar fichas de baja
                    If CalcPrivilegios(strClave, 1) Then
                        ValidarPrivilegios = True
                    End If
                Case 24 'Mantenimiento Optom.
                    If CalcPrivilegios(strClave, 2) Then
                        ValidarPrivilegios = True
                    End If
                Case 20 'Historias Clinicas
                    If CalcPrivilegios(strClave, 3) Then
                        ValidarPrivilegios = True
                    End If
                ' Code 81 uses position 4 here, while type 22 checks position 11 for it.
                Case 81
                    If CalcPrivilegios(strClave, 4) Then
                        ValidarPrivilegios = True
                    End If
                Case 76 'Cambiar tipo de usuario
                    If CalcPrivilegios(strClave, 5) Then
                        ValidarPrivilegios = True
                    End If
                Case 25 'Cambiar clave usuario
                    If CalcPrivilegios(strClave, 6) Then
                        ValidarPrivilegios = True
                    End If
                Case 21 'Configurar Usuarios del Sist.
                    If CalcPrivilegios(strClave, 7) Then
                        ValidarPrivilegios = True
                    End If
                Case 86 'Imprimir Nota Cardex
                    If CalcPrivilegios(strClave, 8) Then
                        ValidarPrivilegios = True
                    End If
                Case 87 'Cambiar descrip. del item
                    If CalcPrivilegios(strClave, 9) Then
                        ValidarPrivilegios = True
                    End If
                Case 1000 ' Tablas de Configuracion
                    If CalcPrivilegios(strClave, 10) Then
                        ValidarPrivilegios = True
                    End If
                Case 111 'Tabla Especialidades
                    If CalcPrivilegios(strClave, 11) Then
                        ValidarPrivilegios = True
                    End If
                Case 118 'Configuracion Modo de Pago
                    If CalcPrivilegios(strClave, 12) Then
                        ValidarPrivilegios = True
                    End If
                Case 23 'Datos EMPRESA
                    If CalcPrivilegios(strClave, 13) Then
                        ValidarPrivilegios = True
                    End If
                Case 119 'Cambio MODO RED <=> STANDALONE
                    If CalcPrivilegios(strClave, 14) Then
                        ValidarPrivilegios = True
                    End If
                ' Code 106 jumps to position 36, the same position type 19 uses for it. No Case in
                ' this branch passes positions 15 to 35 to CalcPrivilegios.
                Case 106
                    If CalcPrivilegios(strClave, 36) Then
                        ValidarPrivilegios = True
                    End If
                ' This Case Else only repeats the False already assigned at the start of the
                ' branch.
                Case Else
                    ValidarPrivilegios = False
            End Select
        End If

    End Function

End Module
