Imports System
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports MathNet.Numerics.RootFinding

''' <summary>
''' Wrappers around ASEREP32.dll. Every native entry returns a UShort status where 0 means success,
''' and the computed values arrive through ByRef arguments. String arguments go as ANSI strings, the
''' Declare default. The helpers after the region choose the phase-appropriate wrapper from T, p, h
''' or s.
''' </summary>
Module LibreriaRefrigerante

#Region "Inizializzazione librerie"


    'Set_Fluids
    Private Declare Function dll_Set_Fluids Lib "ASEREP32.dll" Alias "set_fluid_path" (ByVal Output As String) As UShort

    'General info
    Private Declare Function dll_library_info Lib "ASEREP32.dll" Alias "library_info" (ByVal Output As String) As UShort
    ''' <summary>
    ''' Filled the same way as library_info: the caller passes in a text buffer, and the wrapper
    ''' reads the text back from that same string once the status is 0. library_version below
    ''' supplies a 500-character buffer for it.
    ''' </summary>
    Private Declare Function dll_library_version Lib "ASEREP32.dll" Alias "library_version" (ByVal Output As String) As UShort

    'Fluid info
    Private Declare Function dll_fluid_file_author Lib "ASEREP32.dll" Alias "fluid_file_author" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    ''' <summary>
    ''' This declaration and the other fluid_file_* declarations take the refrigerant name first and
    ''' the output buffer second. Each returns only a status, so the text has to be read from the
    ''' buffer the caller passed in.
    ''' </summary>
    Private Declare Function dll_fluid_file_date Lib "ASEREP32.dll" Alias "fluid_file_date" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    Private Declare Function dll_fluid_file_gui_version Lib "ASEREP32.dll" Alias "fluid_file_gui_version" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    ''' <summary>
    ''' The eos and trs pairs are separate entries with identical signatures. Each Alias string is
    ''' the only thing that ties a VB name to its native entry, so when editing, each Alias must be
    ''' checked against its VB name by hand.
    ''' </summary>
    Private Declare Function dll_fluid_file_data_source_eos Lib "ASEREP32.dll" Alias "fluid_file_data_source_eos" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    Private Declare Function dll_fluid_file_data_source_trs Lib "ASEREP32.dll" Alias "fluid_file_data_source_trs" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    Private Declare Function dll_fluid_file_data_version_eos Lib "ASEREP32.dll" Alias "fluid_file_data_version_eos" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    Private Declare Function dll_fluid_file_data_version_trs Lib "ASEREP32.dll" Alias "fluid_file_data_version_trs" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    Private Declare Function dll_fluid_file_fluid_name Lib "ASEREP32.dll" Alias "fluid_file_fluid_name" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    Private Declare Function dll_fluid_file_description Lib "ASEREP32.dll" Alias "fluid_file_description" (ByVal Refrigerant As String, ByVal Output As String) As UShort
    ''' <summary>
    ''' PhaseID and PropertyType are passed straight through. The Tp helpers call this with PhaseID
    ''' 1.
    ''' </summary>
    Private Declare Function dll_fluid_equation_type Lib "ASEREP32.dll" Alias "fluid_equation_type" (ByVal Refrigerant As String, ByVal PhaseID As UShort, ByVal PropertyType As UShort, ByRef EquationType As UShort) As UShort


    'Validity range
    Private Declare Function dll_Tmin Lib "ASEREP32.dll" Alias "Tmin" (ByVal Refr As String, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Tmax and the rest of this group write a single Double through the ByRef Result. The wrappers
    ''' return that Double only when the status is 0 and return status text otherwise.
    ''' </summary>
    Private Declare Function dll_Tmax Lib "ASEREP32.dll" Alias "Tmax" (ByVal Refr As String, ByRef Result As Double) As UShort
    Private Declare Function dll_pmin Lib "ASEREP32.dll" Alias "pmin" (ByVal Refr As String, ByRef Result As Double) As UShort
    Private Declare Function dll_pmax Lib "ASEREP32.dll" Alias "pmax" (ByVal Refr As String, ByRef Result As Double) As UShort
    Private Declare Function dll_vmin Lib "ASEREP32.dll" Alias "vmin" (ByVal Refr As String, ByRef Result As Double) As UShort
    Private Declare Function dll_vmax Lib "ASEREP32.dll" Alias "vmax" (ByVal Refr As String, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Tmin_dew and Tmin_liq have the same (name, result) shape as Tmin. T_min_dew and T_min_liq
    ''' wrap them one to one.
    ''' </summary>
    Private Declare Function dll_Tmin_dew Lib "ASEREP32.dll" Alias "Tmin_dew" (ByVal Refr As String, ByRef Result As Double) As UShort
    Private Declare Function dll_Tmin_liq Lib "ASEREP32.dll" Alias "Tmin_liq" (ByVal Refr As String, ByRef Result As Double) As UShort

    'Constants
    Private Declare Function dll_m_mass Lib "ASEREP32.dll" Alias "m_mass" (ByVal Refr As String, ByRef molMas As Double) As UShort
    ''' <summary>
    ''' The three critical constants share the Refr-only shape. p_crit matters most: the
    ''' phase-selection helpers read it first to choose between the saturation-based branches and
    ''' the p_C-, h_C- or s_C-based ones.
    ''' </summary>
    Private Declare Function dll_T_crit Lib "ASEREP32.dll" Alias "T_crit" (ByVal Refr As String, ByRef Result As Double) As UShort
    Private Declare Function dll_p_crit Lib "ASEREP32.dll" Alias "p_crit" (ByVal Refr As String, ByRef Result As Double) As UShort
    ''' <summary>
    ''' v_crit gives a fixed volume for the fluid. v_Tp and v_ph return it unchanged when the input
    ''' sits exactly on the C boundary.
    ''' </summary>
    Private Declare Function dll_v_crit Lib "ASEREP32.dll" Alias "v_crit" (ByVal Refr As String, ByRef Result As Double) As UShort

    'Solo temperatura (saturazione)
    Private Declare Function dll_v_B Lib "ASEREP32.dll" Alias "v_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' In the helpers below, the B entries go with the _L_ side (T below T_B_p, or h and s below
    ''' the B bound) and the D entries go with the _V_ side. The C entries are used only at or above
    ''' p_crit.
    ''' </summary>
    Private Declare Function dll_v_D Lib "ASEREP32.dll" Alias "v_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' p_B_T and p_D_T map a temperature to a saturation pressure. The helpers go the other way,
    ''' from |p| to a temperature, using T_B and T_D.
    ''' </summary>
    Private Declare Function dll_p_B Lib "ASEREP32.dll" Alias "p_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_p_D Lib "ASEREP32.dll" Alias "p_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' p_C_T is evaluated at T. h_Tp, s_Tp, v_Tp, cp_Tp and cv_Tp compare |p| with its result
    ''' whenever |p| is not below p_crit.
    ''' </summary>
    Private Declare Function dll_p_C Lib "ASEREP32.dll" Alias "p_C_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' h_B_T and h_D_T give the enthalpy bounds that x_ph, T_ph and v_ph place h between. They are
    ''' evaluated at T_B(|p|) and T_D(|p|) respectively.
    ''' </summary>
    Private Declare Function dll_h_B Lib "ASEREP32.dll" Alias "h_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_h_D Lib "ASEREP32.dll" Alias "h_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' h_C_T evaluated at T_C(|p|) is the enthalpy that T_ph and v_ph split on above p_crit. h_Tp
    ''' returns it directly, at the input T, when |p| equals p_C.
    ''' </summary>
    Private Declare Function dll_h_C Lib "ASEREP32.dll" Alias "h_C_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' s_B_T and s_D_T are the entropy counterparts. x_ps and T_ps use them as bounds, and s_Tp
    ''' uses them on the saturation ends.
    ''' </summary>
    Private Declare Function dll_s_B Lib "ASEREP32.dll" Alias "s_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_s_D Lib "ASEREP32.dll" Alias "s_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' s_C_T plays the same role for T_ps that h_C_T plays for T_ph.
    ''' </summary>
    Private Declare Function dll_s_C Lib "ASEREP32.dll" Alias "s_C_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort

    ''' <summary>
    ''' The heat capacity saturation entries share the (name, T, result) shape. cp_Tp and cv_Tp call
    ''' the B, D and C forms on the same branches where h_Tp calls h_B, h_D and h_C.
    ''' </summary>
    Private Declare Function dll_cp_B Lib "ASEREP32.dll" Alias "cp_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cp_D Lib "ASEREP32.dll" Alias "cp_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cp_C Lib "ASEREP32.dll" Alias "cp_C_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cv_B Lib "ASEREP32.dll" Alias "cv_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cv_D Lib "ASEREP32.dll" Alias "cv_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cv_C Lib "ASEREP32.dll" Alias "cv_C_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' The ka entries repeat the same shape with their own B, D and C forms and are reached through
    ''' ka_B, ka_D and ka_C.
    ''' </summary>
    Private Declare Function dll_ka_B Lib "ASEREP32.dll" Alias "ka_B_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_ka_D Lib "ASEREP32.dll" Alias "ka_D_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_ka_C Lib "ASEREP32.dll" Alias "ka_C_T" (ByVal Refr As String, ByVal T As Double, ByRef Result As Double) As UShort


    'Temperatura & volume specifici
    Private Declare Function dll_p_V_Tv Lib "ASEREP32.dll" Alias "p_V_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Each _V_ Tv entry evaluates a property from T and a specific volume. The helpers first get
    ''' that volume from v_V_Tp at (T, |p|), so every _V_ property value costs two native calls in
    ''' sequence.
    ''' </summary>
    Private Declare Function dll_h_V_Tv Lib "ASEREP32.dll" Alias "h_V_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_s_V_Tv Lib "ASEREP32.dll" Alias "s_V_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cp_V_Tv Lib "ASEREP32.dll" Alias "cp_V_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cv_V_Tv Lib "ASEREP32.dll" Alias "cv_V_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' ka_V_Tv completes the _V_ set with the same four-argument shape.
    ''' </summary>
    Private Declare Function dll_ka_V_Tv Lib "ASEREP32.dll" Alias "ka_V_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort

    ''' <summary>
    ''' The _L_ Tv entries mirror the _V_ ones. The helpers pair them with a volume from v_L_Tp,
    ''' never with one from v_V_Tp.
    ''' </summary>
    Private Declare Function dll_p_L_Tv Lib "ASEREP32.dll" Alias "p_L_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_h_L_Tv Lib "ASEREP32.dll" Alias "h_L_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_s_L_Tv Lib "ASEREP32.dll" Alias "s_L_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cp_L_Tv Lib "ASEREP32.dll" Alias "cp_L_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cv_L_Tv Lib "ASEREP32.dll" Alias "cv_L_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_ka_L_Tv Lib "ASEREP32.dll" Alias "ka_L_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort

    'Pressione & volume specifici
    Private Declare Function dll_T_B Lib "ASEREP32.dll" Alias "T_B_p" _
        (ByVal Refr As String, ByVal p As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' T_D_p and T_B_p turn a pressure into the D and B saturation temperatures. Where the two
    ''' differ, the helpers send the band between them to the TP routines.
    ''' </summary>
    Private Declare Function dll_T_D Lib "ASEREP32.dll" Alias "T_D_p" _
        (ByVal Refr As String, ByVal p As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' T_C_p gives the temperature at which T_ph, v_ph and T_ps evaluate h_C or s_C for pressures
    ''' at or above p_crit.
    ''' </summary>
    Private Declare Function dll_T_C Lib "ASEREP32.dll" Alias "T_C_p" _
        (ByVal Refr As String, ByVal p As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' T_V_pv and T_L_pv return a single temperature from (p, v) and have no two-output form.
    ''' </summary>
    Private Declare Function dll_T_V_pv Lib "ASEREP32.dll" Alias "T_V_pv" _
        (ByVal Refr As String, ByVal p As Double, ByVal v As Double, ByRef Result As Double) As UShort

    ''' <summary>
    ''' v_V_Tp takes T before p. Its result is the volume that h_Tp, s_Tp, cp_Tp and cv_Tp pass into
    ''' their _V_ Tv property call, and v_Tp returns it directly.
    ''' </summary>
    Private Declare Function dll_v_V_Tp Lib "ASEREP32.dll" Alias "v_V_Tp" _
        (ByVal Refr As String, ByVal T As Double, ByVal P As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Two-result entries write T into Result1 and v into Result2, which is how every Tv wrapper
    ''' reads them.
    ''' </summary>
    Private Declare Function dll_Tv_V_ps Lib "ASEREP32.dll" Alias "Tv_V_ps" _
        (ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    ''' <summary>
    ''' The hp entries take h before p, and phase_hp does the same. Wrappers that accept p first
    ''' must swap the arguments.
    ''' </summary>
    Private Declare Function dll_Tv_V_hp Lib "ASEREP32.dll" Alias "Tv_V_hp" _
        (ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    ''' <summary>
    ''' Tv_V_hs takes h, then s. The Tv_*_hs wrappers hold s and h in locals named en and ent, so
    ''' ent must stay first in the call.
    ''' </summary>
    Private Declare Function dll_Tv_V_hs Lib "ASEREP32.dll" Alias "Tv_V_hs" _
        (ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort

    ''' <summary>
    ''' T_L_pv mirrors T_V_pv for the _L_ side.
    ''' </summary>
    Private Declare Function dll_T_L_pv Lib "ASEREP32.dll" Alias "T_L_pv" _
        (ByVal Refr As String, ByVal p As Double, ByVal v As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' v_L_Tp takes T before p. It supplies the volume for every _L_ Tv property call made by the
    ''' Tp helpers, and v_Tp returns it directly on its _L_ branches.
    ''' </summary>
    Private Declare Function dll_v_L_Tp Lib "ASEREP32.dll" Alias "v_L_Tp" _
        (ByVal Refr As String, ByVal T As Double, ByVal P As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' The _L_ two-output solves mirror the _V_ ones argument for argument. T_ps, T_ph and v_ph
    ''' reach the ps and hp forms when the input lies below the B bound, or below the C split at or
    ''' above p_crit.
    ''' </summary>
    Private Declare Function dll_Tv_L_ps Lib "ASEREP32.dll" Alias "Tv_L_ps" _
        (ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    Private Declare Function dll_Tv_L_hp Lib "ASEREP32.dll" Alias "Tv_L_hp" _
        (ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    Private Declare Function dll_Tv_L_hs Lib "ASEREP32.dll" Alias "Tv_L_hs" _
        (ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort

    'Temperatura & pressione & volume specifici
    Private Declare Function dll_v_TP_Tp Lib "ASEREP32.dll" Alias "v_TP_Tp" _
        (ByVal Refr As String, ByVal T As Double, ByVal P As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Tv_TP_ps backs both T_TP_ps and v_TP_ps. x_ps calls those two to get the T and v it passes
    ''' to x_TP_Tv.
    ''' </summary>
    Private Declare Function dll_Tv_TP_ps Lib "ASEREP32.dll" Alias "Tv_TP_ps" _
        (ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    ''' <summary>
    ''' Tv_TP_hp backs T_TP_hp and v_TP_hp, which x_ph combines in the same way.
    ''' </summary>
    Private Declare Function dll_Tv_TP_hp Lib "ASEREP32.dll" Alias "Tv_TP_hp" _
        (ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    Private Declare Function dll_Tv_TP_hs Lib "ASEREP32.dll" Alias "Tv_TP_hs" _
        (ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort

    'Temperatura & titolo (x) & volume specifici
    Private Declare Function dll_v_TP_Tx Lib "ASEREP32.dll" Alias "v_TP_Tx" _
        (ByVal Refr As String, ByVal T As Double, ByVal x As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Tv_TP_px solves from a pressure and a quality x. T_px and v_px wrap it, and T_ph, v_ph and
    ''' T_ps reach it with the quality produced by x_ph or x_ps.
    ''' </summary>
    Private Declare Function dll_Tv_TP_px Lib "ASEREP32.dll" Alias "Tv_TP_px" _
        (ByVal Refr As String, ByVal p As Double, ByVal x As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort

    'Temperatura & volume specifico
    Private Declare Function dll_h_TP_Tv Lib "ASEREP32.dll" Alias "h_TP_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' s_TP_Tv is what s_Tp falls back to for states between the saturation ends and for any other
    ''' case its branch tests do not catch.
    ''' </summary>
    Private Declare Function dll_s_TP_Tv Lib "ASEREP32.dll" Alias "s_TP_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' x_TP_Tv turns a (T, v) state into a quality. x_ph and x_ps call it with the T and v from
    ''' their two-phase solves.
    ''' </summary>
    Private Declare Function dll_x_TP_Tv Lib "ASEREP32.dll" Alias "x_TP_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort

    'Fase (solo funzione saturazione)
    Private Declare Function dll_phase_Tv Lib "ASEREP32.dll" Alias "phase_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef phase As UShort) As UShort
    ''' <summary>
    ''' The phase entries write a UShort code through their last ByRef argument and return a status
    ''' like the others. The property helpers in this module choose branches by comparing values and
    ''' do not read these codes.
    ''' </summary>
    Private Declare Function dll_phase_pv Lib "ASEREP32.dll" Alias "phase_pv" _
        (ByVal Refr As String, ByVal p As Double, ByVal v As Double, ByRef phase As UShort) As UShort
    Private Declare Function dll_phase_Tp Lib "ASEREP32.dll" Alias "phase_Tp" _
        (ByVal Refr As String, ByVal T As Double, ByVal p As Double, ByRef phase As UShort) As UShort
    Private Declare Function dll_phase_ps Lib "ASEREP32.dll" Alias "phase_ps" _
        (ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef phase As UShort) As UShort
    Private Declare Function dll_phase_hp Lib "ASEREP32.dll" Alias "phase_hp" _
        (ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef phase As UShort) As UShort
    Private Declare Function dll_phase_hs Lib "ASEREP32.dll" Alias "phase_hs" _
        (ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef phase As UShort) As UShort

    '--------------------------------------------------------------------------------------------------------------
    Private Declare Function dll_p_Tv Lib "ASEREP32.dll" Alias "p_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' These entries carry no phase suffix and take (T, v). cp_Tp and cv_Tp use cp_Tv and cv_Tv,
    ''' through cp_Tv_full and cv_Tv_full, for states between the saturation ends.
    ''' </summary>
    Private Declare Function dll_h_Tv Lib "ASEREP32.dll" Alias "h_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_s_Tv Lib "ASEREP32.dll" Alias "s_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cp_Tv Lib "ASEREP32.dll" Alias "cp_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_cv_Tv Lib "ASEREP32.dll" Alias "cv_Tv" _
        (ByVal Refr As String, ByVal T As Double, ByVal v As Double, ByRef Result As Double) As UShort

    ''' <summary>
    ''' T_pv and v_Tp have single outputs. This v_Tp is reached only through v_Tp_full, not through
    ''' the public v_Tp helper that shares its stem.
    ''' </summary>
    Private Declare Function dll_T_pv Lib "ASEREP32.dll" Alias "T_pv" _
        (ByVal Refr As String, ByVal p As Double, ByVal v As Double, ByRef Result As Double) As UShort
    Private Declare Function dll_v_Tp Lib "ASEREP32.dll" Alias "v_Tp" _
        (ByVal Refr As String, ByVal T As Double, ByVal P As Double, ByRef Result As Double) As UShort
    ''' <summary>
    ''' Tv_ps backs Tv_ps_full, T_ps_full and v_ps_full, and each of them runs its own solve.
    ''' </summary>
    Private Declare Function dll_Tv_ps Lib "ASEREP32.dll" Alias "Tv_ps" _
        (ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    ''' <summary>
    ''' Tv_hp takes h first. T_ph_full and v_ph_full accept p first and reorder the arguments before
    ''' calling it.
    ''' </summary>
    Private Declare Function dll_Tv_hp Lib "ASEREP32.dll" Alias "Tv_hp" _
        (ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort
    ''' <summary>
    ''' Tv_hs backs Tv_hs_full, T_hs_full and v_hs_full, all of which pass h first.
    ''' </summary>
    Private Declare Function dll_Tv_hs Lib "ASEREP32.dll" Alias "Tv_hs" _
        (ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef Result1 As Double, ByRef Result2 As Double) As UShort


    ' --------------------------------------------------------------------------------------------------------------------------------

    Function Set_Fluids(ByVal FluidPath As String)
        ' The Catch takes anything the native call raises, such as a missing DLL or entry point,
        ' and returns it as text. Those failures therefore reach the caller as a string, not as an
        ' exception.
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            ' The assignment replaces the 500-character buffer, so the library receives FluidPath
            ' exactly as given.
            Output = FluidPath
            ' Nothing in this module keeps FluidPath. Every later wrapper passes only a
            ' refrigerant name to the library.
            Result = dll_Set_Fluids(Output)
            ' The status is passed through on success too, so a caller checks for success here by
            ' comparing with the success text rather than by testing for a number.
            Return ResultToErrorStr(Result)
        Catch
            ' Inside Catch the Err object holds the exception, so no exception variable is needed.
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' This function is declared As String, while most wrappers below declare no return type and so
    ''' return Object. Both kinds return status text on failure.
    ''' </summary>
    Function library_info() As String
        Try
            Dim Result As UShort
            ' The library writes its text into this buffer, so the buffer must be at least as long
            ' as any text it returns.
            Dim Output As New String(Chr(0), 500)
            ' The buffer goes to the library as an ANSI string, and the wrapper reads the
            ' library's text back from the same variable after the call.
            Result = dll_library_info(Output)
            ' Only a zero status means the buffer holds library text. Any other code is replaced
            ' by its description from ResultToErrorStr.
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                ' The text is returned without trimming.
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Same buffer pattern as library_info, but with no return type it returns Object, holding
    ''' either the version text or a status text.
    ''' </summary>
    Function library_version()
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            ' The status and the text arrive separately: the return value is the status, and the
            ' version text is left in Output.
            Result = dll_library_version(Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Declared As String like library_info. The fluid_file_* wrappers after it declare no type and
    ''' return Object, although each also yields text.
    ''' </summary>
    Function fluid_file_author(ByVal Refrigerant As String) As String
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            ' The assignment replaces the padded buffer, so the library receives the refrigerant
            ' name exactly as given.
            Data = Refrigerant
            ' The refrigerant name is the first argument and the output buffer the second, in the
            ' order of the declaration.
            Result = dll_fluid_file_author(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as fluid_file_author, for the file date. A failure also yields text, so a
    ''' caller can tell the two apart only by comparing with the status texts.
    ''' </summary>
    Function fluid_file_date(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_date(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Same pattern, reading the gui version text for the named refrigerant.
    ''' </summary>
    Function fluid_file_gui_version(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_gui_version(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Reads the eos data-source text. fluid_file_data_source_trs below is identical apart from the
    ''' entry it calls.
    ''' </summary>
    Function fluid_file_data_source_eos(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_data_source_eos(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Identical to fluid_file_data_source_eos apart from calling the trs entry.
    ''' </summary>
    Function fluid_file_data_source_trs(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_data_source_trs(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Reads the eos data-version text. The trs form that follows has the same body.
    ''' </summary>
    Function fluid_file_data_version_eos(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_data_version_eos(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function fluid_file_data_version_trs(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_data_version_trs(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    ''' <summary>
    ''' Reads the fluid name text that the library holds for the given refrigerant string.
    ''' </summary>
    Function fluid_file_fluid_name(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_fluid_name(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Reads the description text. The status check and the fallbacks match the other fluid_file_*
    ''' wrappers.
    ''' </summary>
    Function fluid_file_description(ByVal Refrigerant As String)
        Try
            Dim Result As UShort
            Dim Output As New String(Chr(0), 500)
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            Result = dll_fluid_file_description(Data, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' On success returns the equation type as a UShort. h_Tp, s_Tp, v_Tp, cp_Tp and cv_Tp compare
    ''' it with 4 to choose how a state below T_B is evaluated.
    ''' </summary>
    Function fluid_equation_type(ByVal Refrigerant As String, ByVal PhaseID As UShort, ByVal PropertyType As UShort)
        Try
            Dim Result As UShort
            Dim Output As UShort
            ' PhaseID and PropertyType are copied into UShort locals and passed ByVal, so the
            ' caller's values are never changed.
            Dim PhID As UShort = PhaseID
            Dim PrpTp As UShort = PropertyType
            Dim Data As New String(Chr(0), 500)
            Data = Refrigerant
            ' Output is the ByRef slot the library fills with the type code. It is declared
            ' without a value, so it starts at 0.
            Result = dll_fluid_equation_type(Data, PhID, PrpTp, Output)
            If Result <> CUShort(0) Then
                Return ResultToErrorStr(Result)
            Else
                ' The helpers compare this Object with the number 4. If a status text comes back
                ' instead, the comparison converts it from string to number and throws
                ' InvalidCastException, because none of the status texts is numeric.
                Return Output
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    ''' <summary>
    ''' The numeric wrappers from here on return the Double when the status is 0 and the status text
    ''' otherwise. If the call throws, they return "Error = n. ...". The return type is Object, so
    ''' callers must check for a string before using the result as a number. The helpers after the
    ''' region convert it directly and throw on text.
    ''' </summary>
    Function T_min(ByVal Refr As String)
        ' The Try covers the native call and the status test, so a thrown exception comes back as
        ' text, just as a nonzero status does.
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            ' Output is passed ByRef. When the status is nonzero its contents are dropped,
            ' whatever the library wrote there.
            Result = dll_Tmin(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Upper temperature limit from the Tmax entry, by the same pattern as T_min.
    ''' </summary>
    Function T_max(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_Tmax(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Lower pressure limit from pmin. The result is Object, so comparing it with a number throws
    ''' when a status text comes back.
    ''' </summary>
    Function p_min(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_pmin(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Upper pressure limit from pmax, with the same contract.
    ''' </summary>
    Function p_max(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_pmax(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Lower volume limit from vmin, with the same contract.
    ''' </summary>
    Function v_min(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_vmin(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function v_max(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_vmax(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    ''' <summary>
    ''' Wraps Tmin_dew with the same Refr-only pattern.
    ''' </summary>
    Function T_min_dew(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_Tmin_dew(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    Function T_min_liq(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_Tmin_liq(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Reads the molar mass into a local named Mass. The local name differs from the Output used
    ''' elsewhere, but the contract is the same.
    ''' </summary>
    Function m_mass(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Mass As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_m_mass(data, Mass)
            If Result = CUShort(0) Then
                Return Mass
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The helpers below take their C-side temperature from T_C at |p|, not from this constant.
    ''' </summary>
    Function T_crit(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_T_crit(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Each phase helper assigns this result to a Double before anything else, so a failure here
    ''' surfaces in the helper as an InvalidCastException rather than as text.
    ''' </summary>
    Function p_crit(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_p_crit(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The fixed critical volume that v_Tp and v_ph return exactly on the C boundary.
    ''' </summary>
    Function v_crit(ByVal Refr As String)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Result = dll_v_crit(data, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    ''' <summary>
    ''' v_Tp returns this below T_B_p when property type 3 reports equation type 4, and for T equal
    ''' to T_B_p with p &lt; 0. v_ph returns it at T_B(|p|) when h equals h_B_p.
    ''' </summary>
    Function v_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_v_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' v_Tp returns this for T equal to T_D_p with p &gt; 0. v_ph returns it at T_D(|p|) when h
    ''' equals h_D_p.
    ''' </summary>
    Function v_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_v_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Saturation pressure on the B side at T, by the single-temperature pattern.
    ''' </summary>
    Function p_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_p_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function p_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_p_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The Tp helpers call this only at or above p_crit. Worked case: with p_C at 4.0e6 for the
    ''' given T, |p| = 3.5e6 takes the _V_ branch and |p| = 4.5e6 takes the _L_ branch.
    ''' </summary>
    Function p_C(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_p_C(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' x_ph, T_ph and v_ph use this at T_B(|p|) as the lower enthalpy bound. h_Tp uses it on its B
    ''' branches, and h_pq uses it at the D temperature for the q = 0 end.
    ''' </summary>
    Function h_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_h_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' x_ph, T_ph and v_ph use this at T_D(|p|) as the upper enthalpy bound. h_Tp uses it for T
    ''' equal to T_D_p with p &gt; 0.
    ''' </summary>
    Function h_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_h_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' T_ph and v_ph evaluate this at T_C(|p|) as their split above p_crit. h_Tp evaluates it at
    ''' the input T when |p| equals p_C.
    ''' </summary>
    Function h_C(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_h_C(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Lower entropy bound at T_B(|p|) for x_ps and T_ps, and the B-side value for s_Tp.
    ''' </summary>
    Function s_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_s_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Upper entropy bound at T_D(|p|) for x_ps and T_ps. s_Tp returns it for T equal to T_D_p with
    ''' p &gt; 0.
    ''' </summary>
    Function s_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_s_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' s_Tp returns this when |p| equals p_C. T_ps evaluates it at T_C(|p|) as its split.
    ''' </summary>
    Function s_C(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_s_C(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' cp_Tp returns this below T_B_p when property type 6 reports equation type 4, and for T equal
    ''' to T_B_p with p &lt; 0.
    ''' </summary>
    Function cp_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_cp_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The value cp_Tp returns for T equal to T_D_p with p &gt; 0.
    ''' </summary>
    Function cp_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_cp_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The value cp_Tp returns when |p| equals p_C exactly.
    ''' </summary>
    Function cp_C(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_cp_C(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The cv_Tp counterpart of cp_B, chosen under the same type-6 check.
    ''' </summary>
    Function cv_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_cv_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function cv_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_cv_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function cv_C(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_cv_C(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' ka on the B side at T, by the same single-temperature pattern.
    ''' </summary>
    Function ka_B(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_ka_B(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function ka_D(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_ka_D(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function ka_C(ByVal Refr As String, ByVal T As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Result = dll_ka_C(data, Temp, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Pressure from (T, v) on the _V_ side. T and v are copied into Temp and Vol and passed in
    ''' that order.
    ''' </summary>
    Function p_V_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_p_V_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    ''' <summary>
    ''' h_Tp calls this with v from v_V_Tp(T, |p|), so T is used twice: once to find the volume and
    ''' once to evaluate h.
    ''' </summary>
    Function h_V_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_h_V_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _V_ evaluation for s_Tp, fed the same way from v_V_Tp.
    ''' </summary>
    Function s_V_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_s_V_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _V_ evaluation for cp_Tp. It is also used above p_crit when |p| is below p_C.
    ''' </summary>
    Function cp_V_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_cp_V_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _V_ evaluation for cv_Tp, under the same branch rules.
    ''' </summary>
    Function cv_V_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_cv_V_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function ka_V_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_ka_V_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    'SPECIFIC FOR LIQUID

    Function p_L_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        ' Pressure from (T, v) on the _L_ side, in the same argument order as p_V_Tv.
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_p_L_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _L_ evaluation for h_Tp, fed a volume from v_L_Tp. Below T_B_p it is skipped when
    ''' property type 4 reports equation type 4.
    ''' </summary>
    Function h_L_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_h_L_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _L_ evaluation for s_Tp. s_B is used instead when property type 5 reports equation type
    ''' 4.
    ''' </summary>
    Function s_L_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_s_L_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _L_ evaluation for cp_Tp. cp_B is used instead under the type-6 check.
    ''' </summary>
    Function cp_L_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_cp_L_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _L_ evaluation for cv_Tp, under the same type-6 check.
    ''' </summary>
    Function cv_L_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_cv_L_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    Function ka_L_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim Vol As Double = v
            Result = dll_ka_L_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    'SATURAZIONE

    Function T_B(ByVal Refr As String, ByVal p As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            ' The Tp helpers round this result to 7 decimals before comparing. x_ph, x_ps, T_ph,
            ' v_ph and T_ps pass it on unrounded into h_B or s_B.
            Result = dll_T_B(data, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' h_pq passes its P here with its sign. The other callers in this module pass |p| or a fixed
    ''' positive pressure.
    ''' </summary>
    Function T_D(ByVal Refr As String, ByVal p As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Result = dll_T_D(data, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' T_ph, v_ph and T_ps call this only when |p| is at or above p_crit, to place the h_C or s_C
    ''' split.
    ''' </summary>
    Function T_C(ByVal Refr As String, ByVal p As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Result = dll_T_C(data, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Temperature from (p, v) on the _V_ side, with p first.
    ''' </summary>
    Function T_V_pv(ByVal Refr As String, ByVal p As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim Vol As Double = v
            Result = dll_T_V_pv(data, Press, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The locals are declared p first, but the call passes Temp before Press, matching the (T, p)
    ''' order of v_V_Tp.
    ''' </summary>
    Function v_V_Tp(ByVal Refr As String, ByVal T As Double, ByVal P As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = P
            Dim Temp As Double = T
            Result = dll_v_V_Tp(data, Temp, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Returns T or the status text as the function value, and also writes T and v through ByRef. T
    ''' and v are written even on failure, holding whatever the native call left in its outputs, or
    ''' 0 if untouched.
    ''' </summary>
    Function Tv_V_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_V_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                ' Assigning to the function name sets the return value without leaving the
                ' function, so execution goes on to copy both outputs into T and v.
                Tv_V_ps = Output1
            Else
                Tv_V_ps = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            ' If the native call throws, T and v keep the caller's values, because the copies
            ' above are never reached.
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes h before p, matching the native argument order.
    ''' </summary>
    Function Tv_V_hp(ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef T As Double, ByRef v As Double)
        ' T_ph and v_ph call this with |p|, ignore its return value, and read only the ByRef T or
        ' v.
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_V_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_V_hp = Output1
            Else
                Tv_V_hp = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes h before s. The local names swap roles (en holds s and ent holds h), but the call
    ''' passes h first.
    ''' </summary>
    Function Tv_V_hs(ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        ' Solves on the _V_ side from (h, s). On success the function value is T, as in the ps and
        ' hp forms.
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim en As Double = s
            Dim ent As Double = h
            Result = dll_Tv_V_hs(data, ent, en, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_V_hs = Output1
            Else
                Tv_V_hs = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    'SPECIFIC FOR LIQUID

    Function T_L_pv(ByVal Refr As String, ByVal p As Double, ByVal v As Double)
        ' Temperature from (p, v) on the _L_ side, in the same order as T_V_pv.
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim Vol As Double = v
            Result = dll_T_L_pv(data, Press, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Supplies the volume for every _L_ property call made by the Tp helpers. v_Tp returns it
    ''' directly on its _L_ branches.
    ''' </summary>
    Function v_L_Tp(ByVal Refr As String, ByVal T As Double, ByVal P As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = P
            Dim Temp As Double = T
            Result = dll_v_L_Tp(data, Temp, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Same contract as Tv_V_ps: T and v are written through ByRef whatever the status.
    ''' </summary>
    Function Tv_L_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        ' T_ps reaches this for s below s_B_p, or below s_C_p at or above p_crit, and reads only
        ' the ByRef T.
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_L_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_L_ps = Output1
            Else
                Tv_L_ps = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' T_ph and v_ph reach this for h below h_B_p, or below h_C_p at or above p_crit.
    ''' </summary>
    Function Tv_L_hp(ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef T As Double, ByRef v As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_L_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_L_hp = Output1
            Else
                Tv_L_hp = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The _L_ counterpart of Tv_V_hs, with the same local names and argument order.
    ''' </summary>
    Function Tv_L_hs(ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim en As Double = s
            Dim ent As Double = h
            Result = dll_Tv_L_hs(data, ent, en, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_L_hs = Output1
            Else
                Tv_L_hs = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    '-----------------------------------------------------------------------------------------------------------------
    Function v_TP_Tp(ByVal Refr As String, ByVal T As Double, ByVal P As Double)
        ' The Tp helpers use this volume on their fallthrough branch. That branch covers T between
        ' T_B_p and T_D_p and also the boundary cases that the sign tests reject.
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = P
            Dim Temp As Double = T
            Result = dll_v_TP_Tp(data, Temp, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' T_TP_ps and v_TP_ps each run the same Tv_TP_ps solve and keep one of its two outputs, so
    ''' needing both costs two native calls.
    ''' </summary>
    Function T_TP_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double)
        ' x_ps calls this for the T it passes to x_TP_Tv.
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_TP_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output1
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' x_ps calls this for the v, repeating the solve that T_TP_ps has already run.
    ''' </summary>
    Function v_TP_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_TP_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output2
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' T_TP_hp and v_TP_hp share the Tv_TP_hp solve the same way. Argument order is (h, p).
    ''' </summary>
    Function T_TP_hp(ByVal Refr As String, ByVal h As Double, ByVal p As Double)
        ' x_ph calls this for T at (h, |p|).
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_TP_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output1
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' x_ph calls this for v, with the same (h, p) order as T_TP_hp.
    ''' </summary>
    Function v_TP_hp(ByVal Refr As String, ByVal h As Double, ByVal p As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_TP_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output2
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Same contract as Tv_V_ps: T and v are written through ByRef whatever the status.
    ''' </summary>
    Function Tv_TP_hs(ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        ' Two-phase solve from (h, s), with h passed first through the local ent.
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim en As Double = s
            Dim ent As Double = h
            Result = dll_Tv_TP_hs(data, ent, en, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_TP_hs = Output1
            Else
                Tv_TP_hs = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The VB name drops the TP part of the native v_TP_Tx entry. It takes T first and the quality
    ''' x second.
    ''' </summary>
    Function v_Tx(ByVal Refr As String, ByVal T As Double, ByVal x As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Temp As Double = T
            Dim xt As Double = x
            Result = dll_v_TP_Tx(data, Temp, xt, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' T_px and v_px run the same Tv_TP_px solve at (p, x) and return its first and second output
    ''' respectively.
    ''' </summary>
    Function T_px(ByVal Refr As String, ByVal p As Double, ByVal x As Double)
        ' T_ph and T_ps pass in a quality produced by x_ph or x_ps. Those String results are
        ' converted to Double when bound to x.
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim xt As Double = x
            Result = dll_Tv_TP_px(data, Press, xt, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output1
            Else
                Return ResultToErrorStr(Result)
            End If

        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' v_ph passes in the quality from x_ph, converted from its String form to Double when bound to
    ''' x.
    ''' </summary>
    Function v_px(ByVal Refr As String, ByVal p As Double, ByVal x As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim xt As Double = x
            Result = dll_Tv_TP_px(data, Press, xt, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output2
            Else
                Return ResultToErrorStr(Result)
            End If

        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Parameter t is the same name as T elsewhere, because VB names are not case-sensitive. h_Tp
    ''' uses this for every state below p_crit that its other branches do not catch.
    ''' </summary>
    Function h_TP_Tv(ByVal Refr As String, ByVal t As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = t
            Result = dll_h_TP_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The fallthrough evaluation for s_Tp, taking its volume from v_TP_Tp.
    ''' </summary>
    Function s_TP_Tv(ByVal Refr As String, ByVal t As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = t
            Result = dll_s_TP_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' x_ph and x_ps return this Object through their String result type, so a numeric quality
    ''' becomes text formatted by the current culture. T_ph, v_ph and T_ps convert it back using the
    ''' same culture.
    ''' </summary>
    Function x_TP_Tv(ByVal Refr As String, ByVal t As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = t
            Result = dll_x_TP_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' On success returns the phase code unchanged as a UShort.
    ''' </summary>
    Function phase_Tv(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        ' The phase code stays a UShort inside Object, so a caller must tell it apart from a
        ' status text before testing its value.
        Try
            Dim Result As UShort
            Dim ph As UShort
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = T
            Result = dll_phase_Tv(data, Temp, Vol, ph)
            If Result = CUShort(0) Then
                Return ph
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Phase code from (p, v), with pressure first as in the native entry.
    ''' </summary>
    Function phase_pv(ByVal Refr As String, ByVal p As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim phase As UShort
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Volume As Double = v
            Dim Press As Double = p
            Result = dll_phase_pv(data, Press, Volume, phase)
            If Result = CUShort(0) Then
                Return phase
            Else
                Return ResultToErrorStr(Result)
            End If

        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Phase code from (T, p), with temperature first.
    ''' </summary>
    Function phase_Tp(ByVal Refr As String, ByVal T As Double, ByVal p As Double)
        Try
            Dim Result As UShort
            Dim phase As UShort
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim Temp As Double = T
            Result = dll_phase_Tp(data, Temp, Press, phase)
            If Result = CUShort(0) Then
                Return phase
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Phase code from (p, s), with pressure first.
    ''' </summary>
    Function phase_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim phase As UShort
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim entr As Double = s
            Dim Press As Double = p
            Result = dll_phase_ps(data, Press, entr, phase)
            If Result = CUShort(0) Then
                Return phase
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes p before h, unlike the native phase_hp, so the call below swaps them.
    ''' </summary>
    Function phase_ph(ByVal Refr As String, ByVal p As Double, ByVal h As Double)
        Try
            Dim Result As UShort
            Dim phase As UShort
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim ent As Double = h
            Result = dll_phase_hp(data, ent, Press, phase)
            If Result = CUShort(0) Then
                Return phase
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes h before s, matching the native order.
    ''' </summary>
    Function phase_hs(ByVal Refr As String, ByVal h As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim phase As UShort
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim entr As Double = s
            Dim ent As Double = h
            Result = dll_phase_hs(data, ent, entr, phase)
            If Result = CUShort(0) Then
                Return phase
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    '--------------------------------------------------------------------------------------------------

    Function p_Tv_full(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        ' Pressure from (T, v) through the p_Tv entry, which carries no phase suffix.
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = T
            Result = dll_p_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Enthalpy from (T, v) through h_Tv, which has no phase suffix in its entry name.
    ''' </summary>
    Function h_Tv_full(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = T
            Result = dll_h_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function


    Function s_Tv_full(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = T
            Result = dll_s_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' cp_Tp uses this for states between the saturation ends, fed the volume from v_TP_Tp.
    ''' </summary>
    Function cp_Tv_full(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = T
            Result = dll_cp_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' cv_Tp uses this in the same way, with the volume from v_TP_Tp.
    ''' </summary>
    Function cv_Tv_full(ByVal Refr As String, ByVal T As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Vol As Double = v
            Dim Temp As Double = T
            Result = dll_cv_Tv(data, Temp, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Temperature from (p, v) through the T_pv entry.
    ''' </summary>
    Function T_pv_full(ByVal Refr As String, ByVal p As Double, ByVal v As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim Vol As Double = v
            Result = dll_T_pv(data, Press, Vol, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Volume from (T, p) through the native v_Tp entry. The public v_Tp below is a different
    ''' function that chooses among the phase-specific routines.
    ''' </summary>
    Function v_Tp_full(ByVal Refr As String, ByVal T As Double, ByVal P As Double)
        Try
            Dim Result As UShort
            Dim Output As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = P
            Dim Temp As Double = T
            Result = dll_v_Tp(data, Temp, Press, Output)
            If Result = CUShort(0) Then
                Return Output
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Same contract as Tv_V_ps, using the Tv_ps entry that carries no phase suffix.
    ''' </summary>
    Function Tv_ps_full(ByVal Refr As String, ByVal p As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_ps_full = Output1
            Else
                Tv_ps_full = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Runs the Tv_ps solve and keeps only T. Tv_ps_full returns both outputs from a single call
    ''' when both are needed.
    ''' </summary>
    Function T_ps_full(ByVal Refr As String, ByVal p As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output1
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Keeps only v from the Tv_ps solve, running the solve again rather than reusing the one from
    ''' T_ps_full.
    ''' </summary>
    Function v_ps_full(ByVal Refr As String, ByVal p As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = s
            Result = dll_Tv_ps(data, Press, en, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output2
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes h before p and writes T and v through ByRef whatever the status.
    ''' </summary>
    Function Tv_hp_full(ByVal Refr As String, ByVal h As Double, ByVal p As Double, ByRef T As Double, ByRef v As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_hp_full = Output1
            Else
                Tv_hp_full = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' The parameter order is (p, h), the reverse of Tv_hp_full. The call swaps them back for the
    ''' native routine.
    ''' </summary>
    Function T_ph_full(ByVal Refr As String, ByVal p As Double, ByVal h As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output1
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes (p, h) like T_ph_full and returns the second output, v.
    ''' </summary>
    Function v_ph_full(ByVal Refr As String, ByVal p As Double, ByVal h As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim Press As Double = p
            Dim en As Double = h
            Result = dll_Tv_hp(data, en, Press, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output2
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Takes h before s and writes T and v through ByRef whatever the status.
    ''' </summary>
    Function Tv_hs_full(ByVal Refr As String, ByVal h As Double, ByVal s As Double, ByRef T As Double, ByRef v As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim en As Double = s
            Dim ent As Double = h
            Result = dll_Tv_hs(data, ent, en, Output1, Output2)
            If Result = CUShort(0) Then
                Tv_hs_full = Output1
            Else
                Tv_hs_full = ResultToErrorStr(Result)
            End If
            T = Output1
            v = Output2
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Returns the first output, T, of the Tv_hs solve.
    ''' </summary>
    Function T_hs_full(ByVal Refr As String, ByVal h As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim en As Double = s
            Dim ent As Double = h
            Result = dll_Tv_hs(data, ent, en, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output1
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Returns the second output, v, of the Tv_hs solve.
    ''' </summary>
    Function v_hs_full(ByVal Refr As String, ByVal h As Double, ByVal s As Double)
        Try
            Dim Result As UShort
            Dim Output1, Output2 As Double
            Dim data As New String(Chr(0), 500)
            data = Refr
            Dim en As Double = s
            Dim ent As Double = h
            Result = dll_Tv_hs(data, ent, en, Output1, Output2)
            If Result = CUShort(0) Then
                Return Output2
            Else
                Return ResultToErrorStr(Result)
            End If
        Catch
            Return "Error = " + CStr(Err.Number) + ". " + Err.Description
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns the quality as a string. It is "-" at or above p_crit and outside the range from h_B
    ''' to h_D at |p|. It is "1" or "0" on the exact saturation ends. Otherwise it is the x_TP_Tv
    ''' result converted to text, which is the status text if that call fails.
    ''' </summary>
    Public Function x_ph(ByVal Refr As String, ByVal p As Double, ByVal h As Double) As String
        Dim p_crit_p As Double
        Dim h_B_p, h_D_p As Double

        ' p_crit returns Object. A status text there cannot convert to Double and throws
        ' InvalidCastException, since this function has no Try.
        p_crit_p = p_crit(Refr)

        ' Worked case: p = -2.0e5 is tested as 2.0e5, so the sign of p has no effect on the
        ' quality.
        If Math.Abs(p) < p_crit_p Then
            ' h_B and h_D receive the Object results of T_B and T_D through implicit conversion,
            ' so a status text from either throws at this point.
            h_B_p = h_B(Refr, T_B(Refr, Math.Abs(p)))
            h_D_p = h_D(Refr, T_D(Refr, Math.Abs(p)))

            If h > h_D_p Then
                ' The saturation ends are matched by exact Double equality. Only an h equal to the
                ' value computed here returns exactly "1" or "0".
                Return "-"
            ElseIf h = h_D_p Then
                ' The As String result type converts this 1 to the text "1".
                Return 1
            ElseIf h < h_B_p Then
                Return "-"
            ElseIf h = h_B_p Then
                ' The As String result type converts this 0 to the text "0".
                Return 0
            Else
                ' T and v both come from a Tv_TP_hp solve at (h, |p|). The native solve runs
                ' twice, once for each output.
                Return x_TP_Tv(Refr, T_TP_hp(Refr, h, Math.Abs(p)), v_TP_hp(Refr, h, Math.Abs(p)))
            End If
        Else
            ' A pressure whose magnitude reaches p_crit gives "-" whatever h is.
            Return "-"
        End If
    End Function

    ''' <summary>
    ''' Returns the quality as a string by the same rules as x_ph, with s compared against s_B and
    ''' s_D at |p|.
    ''' </summary>
    Public Function x_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double) As String
        Dim p_crit_p As Double
        Dim s_B_p, s_D_p As Double

        p_crit_p = p_crit(Refr)

        If Math.Abs(p) < p_crit_p Then
            s_B_p = s_B(Refr, T_B(Refr, Math.Abs(p)))
            s_D_p = s_D(Refr, T_D(Refr, Math.Abs(p)))

            ' Worked case: with s_B_p 1.0 and s_D_p 1.7, s = 1.2 lies strictly between and runs
            ' the ps solve, while s = 1.8 returns "-".
            If s > s_D_p Then
                Return "-"
            ElseIf s = s_D_p Then
                Return 1
            ElseIf s < s_B_p Then
                Return "-"
            ElseIf s = s_B_p Then
                Return 0
            Else
                ' T and v come from two runs of the same Tv_TP_ps solve at (|p|, s).
                Return x_TP_Tv(Refr, T_TP_ps(Refr, Math.Abs(p), s), v_TP_ps(Refr, Math.Abs(p), s))
            End If
        Else
            Return "-"
        End If
    End Function

    ''' <summary>
    ''' Enthalpy at (T, |p|). It picks the saturation, _V_, _L_ or TP routine by comparing T with
    ''' the B and D saturation temperatures at |p|, or by comparing |p| with p_C when at or above
    ''' p_crit. There is no Try here. If any wrapper it calls returns a status text, converting that
    ''' text to Double throws InvalidCastException.
    ''' </summary>
    Public Function h_Tp(ByVal Refr As String, ByVal T As Double, ByVal p As Double) As Double
        Dim p_c_crt As Double
        Dim T_B_p As Double
        Dim T_D_p As Double

        ' A NaN temperature leaves without a Return, so the result is 0, the default Double, not
        ' NaN.
        If Double.IsNaN(T) = True Then
            Exit Function
        End If

        p_c_crt = p_crit(Refr)

        ' The magnitude of p is the pressure passed to every library call. The sign of p only
        ' decides which saturation side a boundary temperature belongs to. With p > 0, T above
        ' T_D_p takes the _V_ routine and T equal to T_D_p takes the D value. With p < 0, T equal
        ' to T_B_p takes the B value.
        If Math.Abs(p) < p_c_crt Then
            ' T and both saturation temperatures are rounded to 7 decimals so the equality tests
            ' below can match a T that itself came from T_B or T_D, as h_pq passes in. For
            ' example, 263.150000004 and 263.149999996 both become 263.15.
            T_B_p = Math.Round(T_B(Refr, Math.Abs(p)), 7)
            T_D_p = Math.Round(T_D(Refr, Math.Abs(p)), 7)
            ' From here on T is the rounded value. Every later call in this branch, including the
            ' property routines, receives it instead of the caller's T.
            T = Math.Round(T, 7)

            ' With p = 0 neither sign test passes, so a T above T_D_p, or equal to either bound,
            ' falls through to the TP routine.
            If T > T_D_p And p > 0 Then
                ' Worked case: with T_B_p 263.0 and T_D_p 268.0, T = 270 and p = 3.0e5 land here.
                ' The same T with p = -3.0e5 skips this branch and reaches the TP routine.
                Return h_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            Else
                ' Below T_B_p the sign of p is ignored. With the bounds above, T = 250 reaches
                ' this test whether p is positive, negative or zero.
                If T < T_B_p Then
                    ' When the library reports equation type 4 for PhaseID 1 and property type 4,
                    ' the B value at T is returned and p plays no part. Otherwise the _L_ routine
                    ' is evaluated at the volume v_L_Tp(T, |p|).
                    If fluid_equation_type(Refr, CUShort(1), CUShort(4)) = 4 Then
                        Return h_B(Refr, T)
                    Else
                        Return h_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
                    End If
                ElseIf T = T_D_p And p > 0 Then
                    ' On a fluid with no glide T_B_p equals T_D_p, so a T on that value returns
                    ' the D value for p > 0 and the B value for p < 0.
                    Return h_D(Refr, T)
                ElseIf T = T_B_p And p < 0 Then
                    ' On a gliding fluid, T equal to T_B_p with p > 0 fails this test and goes to
                    ' the TP routine.
                    Return h_B(Refr, T)
                Else
                    ' Every case not caught above ends here, including T between T_B_p and T_D_p.
                    ' The TP routine is evaluated at the volume v_TP_Tp(T, |p|).
                    Return h_TP_Tv(Refr, T, v_TP_Tp(Refr, T, Math.Abs(p)))
                End If
            End If
        Else
            ' At or above p_crit the comparison is between |p| and p_C at T. Below p_C takes the
            ' _V_ branch, above takes the _L_ branch, and exact equality returns the C value.
            Dim p_C_p As Double = p_C(Refr, T)

            ' On this side T is used unrounded, and |p| must equal p_C(T) exactly to reach the C
            ' value.
            If Math.Abs(p) < p_C_p Then
                Return h_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            ElseIf Math.Abs(p) > p_C_p Then
                Return h_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
            Else
                Return h_C(Refr, T)
            End If
        End If

    End Function

    ''' <summary>
    ''' Entropy at (T, |p|), with the same phase selection as h_Tp. There is no Try, so a status
    ''' text from a wrapper throws on conversion.
    ''' </summary>
    Public Function s_Tp(ByVal Refr As String, ByVal T As Double, ByVal p As Double) As Double
        Dim p_c_crt As Double
        Dim T_B_p As Double
        Dim T_D_p As Double


        If Double.IsNaN(T) = True Then
            ' A NaN temperature leaves without a Return, so the result is 0.
            Exit Function
        End If

        p_c_crt = p_crit(Refr)

        ' Same branch rules as h_Tp: the sign of p selects the saturation side, and the rounding
        ' to 7 decimals lets the equality tests match.
        If Math.Abs(p) < p_c_crt Then
            T_B_p = Math.Round(T_B(Refr, Math.Abs(p)), 7)
            T_D_p = Math.Round(T_D(Refr, Math.Abs(p)), 7)
            ' As in h_Tp, every s routine called after this line receives the 7-decimal T, not the
            ' caller's value.
            T = Math.Round(T, 7)

            If T > T_D_p And p > 0 Then
                Return s_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            Else
                If T < T_B_p Then
                    ' Property type 5 is the one asked for here. The number differs per property
                    ' as used in this module: 3 for v, 4 for h, 6 for cp and cv.
                    If fluid_equation_type(Refr, CUShort(1), CUShort(5)) = 4 Then
                        ' When the check matches, this returns the B entropy at T whatever the
                        ' value of |p|.
                        Return s_B(Refr, T)
                    Else
                        Return s_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
                    End If
                ElseIf T = T_D_p And p > 0 Then
                    Return s_D(Refr, T)
                ElseIf T = T_B_p And p < 0 Then
                    Return s_B(Refr, T)
                Else
                    Return s_TP_Tv(Refr, T, v_TP_Tp(Refr, T, Math.Abs(p)))
                End If
            End If
        Else
            ' As in h_Tp, p_C is read at the unrounded T.
            Dim p_C_p As Double = p_C(Refr, T)

            If Math.Abs(p) < p_C_p Then
                Return s_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            ElseIf Math.Abs(p) > p_C_p Then
                Return s_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
            Else
                Return s_C(Refr, T)
            End If
        End If
    End Function

    'Tp
    Public Function v_Tp(ByVal Refr As String, ByVal T As Double, ByVal p As Double) As Double
        ' Volume at (T, |p|), with the same phase selection as h_Tp. It uses v_V_Tp, v_L_Tp and
        ' v_TP_Tp directly instead of a second routine.
        Dim p_crit_p As Double
        Dim T_B_p As Double
        Dim T_D_p As Double

        If Double.IsNaN(T) = True Then
            Exit Function
        End If

        p_crit_p = p_crit(Refr)

        If Math.Abs(p) < p_crit_p Then
            T_B_p = Math.Round(T_B(Refr, Math.Abs(p)), 7)
            T_D_p = Math.Round(T_D(Refr, Math.Abs(p)), 7)
            T = Math.Round(T, 7)

            If T > T_D_p And p > 0 Then
                ' The _V_ volume is returned directly in one native call, whereas h_Tp needs a
                ' second call to evaluate a property at this volume.
                Return v_V_Tp(Refr, T, Math.Abs(p))
            Else
                If T < T_B_p Then
                    ' Property type 3 is the one asked for here. A result of 4 returns the B
                    ' volume at T.
                    If fluid_equation_type(Refr, CUShort(1), CUShort(3)) = 4 Then
                        Return v_B(Refr, T)
                    Else
                        ' Without the type-4 match, the _L_ volume at (T, |p|) is returned.
                        Return v_L_Tp(Refr, T, Math.Abs(p))
                    End If
                ElseIf T = T_D_p And p > 0 Then
                    Return v_D(Refr, T)
                ElseIf T = T_B_p And p < 0 Then
                    Return v_B(Refr, T)
                Else
                    ' This is the same fallthrough as in h_Tp, with v_TP_Tp returned directly.
                    Return v_TP_Tp(Refr, T, Math.Abs(p))
                End If
            End If
        Else
            Dim p_C_p As Double = p_C(Refr, T)

            If Math.Abs(p) < p_C_p Then
                Return v_V_Tp(Refr, T, Math.Abs(p))
            ElseIf Math.Abs(p) > p_C_p Then
                Return v_L_Tp(Refr, T, Math.Abs(p))
            Else
                ' Exactly on p_C the result does not depend on T. The fixed v_crit of the fluid is
                ' returned.
                Return v_crit(Refr)
            End If
        End If

    End Function

    'Tp
    Public Function cp_Tp(ByVal Refr As String, ByVal T As Double, ByVal p As Double) As Double
        ' Heat capacity cp at (T, |p|), with the same phase selection as h_Tp.
        Dim p_crit_p As Double
        Dim T_B_p As Double
        Dim T_D_p As Double

        If Double.IsNaN(T) = True Then
            Exit Function
        End If

        p_crit_p = p_crit(Refr)

        If Math.Abs(p) < p_crit_p Then
            T_B_p = Math.Round(T_B(Refr, Math.Abs(p)), 7)
            T_D_p = Math.Round(T_D(Refr, Math.Abs(p)), 7)
            ' T is rounded here as in h_Tp, so the cp routines receive the 7-decimal value.
            T = Math.Round(T, 7)

            If T > T_D_p And p > 0 Then
                Return cp_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            Else
                If T < T_B_p Then
                    ' Property type 6 is shared with cv_Tp, so the two heat capacities switch to
                    ' their B values on the same library answer.
                    If fluid_equation_type(Refr, CUShort(1), CUShort(6)) = 4 Then
                        Return cp_B(Refr, T)
                    Else
                        Return cp_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
                    End If
                ElseIf T = T_D_p And p > 0 Then
                    Return cp_D(Refr, T)
                ElseIf T = T_B_p And p < 0 Then
                    Return cp_B(Refr, T)
                Else
                    ' Between the saturation ends, cp is taken from the cp_Tv_full routine at the
                    ' TP volume, while h and s use their TP routines.
                    Return cp_Tv_full(Refr, T, v_TP_Tp(Refr, T, Math.Abs(p)))
                End If
            End If
        Else
            ' As in h_Tp, p_C at the unrounded T decides the side above p_crit.
            Dim p_C_p As Double = p_C(Refr, T)
            If Math.Abs(p) < p_C_p Then
                Return cp_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            ElseIf Math.Abs(p) > p_C_p Then
                Return cp_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
            Else
                Return cp_C(Refr, T)
            End If
        End If
    End Function

    'Tp
    Public Function cv_Tp(ByVal Refr As String, ByVal T As Double, ByVal p As Double) As Double
        ' Heat capacity cv at (T, |p|), with the same phase selection as h_Tp.
        Dim p_crit_p As Double
        Dim T_B_p As Double
        Dim T_D_p As Double

        If Double.IsNaN(T) = True Then
            Exit Function
        End If

        p_crit_p = p_crit(Refr)

        If Math.Abs(p) < p_crit_p Then
            T_B_p = Math.Round(T_B(Refr, Math.Abs(p)), 7)
            T_D_p = Math.Round(T_D(Refr, Math.Abs(p)), 7)
            T = Math.Round(T, 7)

            If T > T_D_p And p > 0 Then
                Return cv_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            Else
                If T < T_B_p Then
                    ' Same type-6 query as cp_Tp. A fluid that reports 4 here gives B values for
                    ' both heat capacities below T_B_p.
                    If fluid_equation_type(Refr, CUShort(1), CUShort(6)) = 4 Then
                        Return cv_B(Refr, T)
                    Else
                        Return cv_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
                    End If
                ElseIf T = T_D_p And p > 0 Then
                    Return cv_D(Refr, T)
                ElseIf T = T_B_p And p < 0 Then
                    Return cv_B(Refr, T)
                Else
                    ' Between the saturation ends, cv is taken from the cv_Tv_full routine at the
                    ' TP volume.
                    Return cv_Tv_full(Refr, T, v_TP_Tp(Refr, T, Math.Abs(p)))
                End If
            End If
        Else
            Dim p_C_p As Double = p_C(Refr, T)
            If Math.Abs(p) < p_C_p Then
                Return cv_V_Tv(Refr, T, v_V_Tp(Refr, T, Math.Abs(p)))
            ElseIf Math.Abs(p) > p_C_p Then
                Return cv_L_Tv(Refr, T, v_L_Tp(Refr, T, Math.Abs(p)))
            Else
                Return cv_C(Refr, T)
            End If
        End If
    End Function

    'ph
    Public Function T_ph(ByVal Refr As String, ByVal p As Double, ByVal h As Double) As Double
        ' Temperature from (|p|, h). Below p_crit, h is placed against the saturation enthalpies
        ' at |p|. At or above p_crit, h is placed against h_C.
        Dim T_, v_ As Double
        Dim p_c_crt As Double
        Dim h_B_p As Double
        Dim h_D_p As Double
        Dim h_C_p As Double

        ' Only |p| is used below, so p and -p give the same temperature.
        p_c_crt = p_crit(Refr)

        If Math.Abs(p) < p_c_crt Then

            ' These bounds are not rounded, unlike the temperatures in h_Tp, so the equality
            ' branches need h to match the library value exactly.
            h_B_p = h_B(Refr, T_B(Refr, Math.Abs(p)))
            h_D_p = h_D(Refr, T_D(Refr, Math.Abs(p)))

            ' Worked case: with h_B_p 200000 and h_D_p 400000, h = 450000 goes to the _V_ solve
            ' and h = 150000 to the _L_ solve. h = 300000 goes through x_ph to T_px, and x_ph
            ' repeats the p_crit and bound lookups already done here.
            If h > h_D_p Then
                ' Tv_V_hp fills T_ through ByRef and its own return value is discarded. If the
                ' solve fails, T_ is whatever the native call left in its output, or 0 if
                ' untouched.
                Tv_V_hp(Refr, h, Math.Abs(p), T_, v_)
                Return T_
            ElseIf h = h_D_p Then
                ' T_D is called again here rather than reusing the value computed for h_D_p, which
                ' costs one more native call.
                Return T_D(Refr, Math.Abs(p))
            ElseIf h < h_B_p Then
                Tv_L_hp(Refr, h, Math.Abs(p), T_, v_)
                Return T_
            ElseIf h = h_B_p Then
                Return T_B(Refr, Math.Abs(p))
            Else
                ' Only an h strictly between h_B_p and h_D_p reaches this line, so x_ph takes its
                ' last branch. Its string result is converted back to Double for T_px.
                Return T_px(Refr, Math.Abs(p), x_ph(Refr, Math.Abs(p), h))
            End If

        Else
            ' At or above p_crit the split point is h_C at T_C(|p|). A larger h goes to the _V_
            ' solve and a smaller one to the _L_ solve.
            h_C_p = h_C(Refr, T_C(Refr, Math.Abs(p)))
            ' Worked case: with h_C_p 350000, h = 380000 goes to Tv_V_hp and h = 300000 goes to
            ' Tv_L_hp. Only an exact match returns T_C(|p|).
            If h > h_C_p Then
                Tv_V_hp(Refr, h, Math.Abs(p), T_, v_)
                Return T_
            ElseIf h < h_C_p Then
                Tv_L_hp(Refr, h, Math.Abs(p), T_, v_)
                Return T_
            Else
                Return T_C(Refr, Math.Abs(p))
            End If
        End If


    End Function

    'ph
    Public Function v_ph(ByVal Refr As String, ByVal p As Double, ByVal h As Double) As Double
        ' Volume from (|p|, h), with the same branch rules as T_ph.
        Dim T_, v_ As Double
        Dim p_c_crt As Double
        Dim h_B_p As Double
        Dim h_D_p As Double
        Dim h_C_p As Double

        ' The branch choice matches T_ph case for case. Only the value read back differs.
        p_c_crt = p_crit(Refr)

        If Math.Abs(p) < p_c_crt Then

            h_B_p = h_B(Refr, T_B(Refr, Math.Abs(p)))
            h_D_p = h_D(Refr, T_D(Refr, Math.Abs(p)))

            If h > h_D_p Then
                ' Only v_ is returned. The T_ written by the same solve is dropped.
                Tv_V_hp(Refr, h, Math.Abs(p), T_, v_)
                Return v_
            ElseIf h = h_D_p Then
                ' v_D is evaluated at a freshly computed T_D(|p|), so this branch makes two native
                ' calls.
                Return v_D(Refr, T_D(Refr, Math.Abs(p)))
            ElseIf h < h_B_p Then
                Tv_L_hp(Refr, h, Math.Abs(p), T_, v_)
                Return v_
            ElseIf h = h_B_p Then
                Return v_B(Refr, T_B(Refr, Math.Abs(p)))
            Else
                ' Only an h strictly between h_B_p and h_D_p reaches this line, so x_ph returns a
                ' numeric string, which converts back to Double for v_px.
                Return v_px(Refr, Math.Abs(p), x_ph(Refr, Math.Abs(p), h))
            End If

        Else
            h_C_p = h_C(Refr, T_C(Refr, Math.Abs(p)))
            If h > h_C_p Then
                Tv_V_hp(Refr, h, Math.Abs(p), T_, v_)
                Return v_
            ElseIf h < h_C_p Then
                Tv_L_hp(Refr, h, Math.Abs(p), T_, v_)
                Return v_
            Else
                ' Exactly on h_C the fixed v_crit is returned, independent of |p|.
                Return v_crit(Refr)
            End If
        End If
    End Function
    'ps
    Public Function T_ps(ByVal Refr As String, ByVal p As Double, ByVal s As Double) As Double
        ' Temperature from (|p|, s), with the same branch rules as T_ph using entropies.
        Dim T_, v_ As Double
        Dim p_c_crt As Double
        Dim s_B_p As Double
        Dim s_D_p As Double
        Dim s_C_p As Double

        ' Only |p| is used, as in T_ph, so the sign of p has no effect.
        p_c_crt = p_crit(Refr)

        If Math.Abs(p) < p_c_crt Then

            ' The entropy bounds are compared unrounded, so only an exact match takes the equality
            ' branches.
            s_B_p = s_B(Refr, T_B(Refr, Math.Abs(p)))
            s_D_p = s_D(Refr, T_D(Refr, Math.Abs(p)))

            If s > s_D_p Then
                ' Tv_V_ps takes p before s, whereas the hp form takes h first.
                Tv_V_ps(Refr, Math.Abs(p), s, T_, v_)
                Return T_
            ElseIf s = s_D_p Then
                Return T_D(Refr, Math.Abs(p))
            ElseIf s < s_B_p Then
                Tv_L_ps(Refr, Math.Abs(p), s, T_, v_)
                Return T_
            ElseIf s = s_B_p Then
                Return T_B(Refr, Math.Abs(p))
            Else
                ' Only an s strictly between s_B_p and s_D_p reaches this line, so x_ps returns a
                ' numeric string for T_px.
                Return T_px(Refr, Math.Abs(p), x_ps(Refr, Math.Abs(p), s))
            End If

        Else
            ' At or above p_crit the split point is s_C at T_C(|p|). A larger s goes to the _V_
            ' solve and a smaller one to the _L_ solve.
            s_C_p = s_C(Refr, T_C(Refr, Math.Abs(p)))
            ' Worked case: with s_C_p 1.5, s = 1.6 goes to the _V_ solve and s = 1.4 goes to the
            ' _L_ solve.
            If s > s_C_p Then
                Tv_V_ps(Refr, Math.Abs(p), s, T_, v_)
                Return T_
            ElseIf s < s_C_p Then
                Tv_L_ps(Refr, Math.Abs(p), s, T_, v_)
                Return T_
            Else
                Return T_C(Refr, Math.Abs(p))
            End If
        End If

    End Function

    Public Function CheckGlide(ByVal Ref As String) As Boolean

        ' Returns True when T_B and T_D at p = 100000 differ by 1e-6 or more. For example, T_B
        ' 246.0 and T_D 250.0 differ by 4 and give True, while equal values give False. The test
        ' is made at that one pressure only. Both calls return Object, so a status text throws
        ' when subtracted.
        If Math.Abs(T_B(Ref, 100000) - T_D(Ref, 100000)) < 0.000001 Then
            Return False
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Maps a library status to text, and codes above 8 give the unknown-error text. Set_Fluids
    ''' passes every status through, so a successful call there returns "Success, no error". The
    ''' other wrappers call this only for a nonzero status.
    ''' </summary>
    Private Function ResultToErrorStr(ByVal Result As Long)
        ' Worked case: status 5 gives "Failure, out of bounds", and status 12 falls to Case Else
        ' and gives "Failure, unknown error".
        Select Case Result
            Case -1
                Return "Undefined behaviour, error"
            Case 0
                Return "Success, no error"
            Case 1
                Return "Failure, error"
            Case 2
                Return "Failure, index error"
            Case 3
                Return "Failure, no root for solver"
            Case 4
                Return "Failure, solver did not converge"
            Case 5
                Return "Failure, out of bounds"
            Case 6
                Return "Failure, liquid data not available"
            Case 7
                Return "Failure, two-phase data not available"
            Case 8
                Return "Failure, vapour data not available"
            Case Else
                Return "Failure, unknown error"
        End Select
    End Function

    ''' <summary>
    ''' q is not limited to the range 0 to 1. For example, q = 1.5 with h_Tp 400 and h_B 200 gives
    ''' 1.5·400 − 0.5·200 = 500.
    ''' </summary>
    Public Function h_pq(ByVal Refr As String, ByVal P As Double, ByVal q As Double) As Double
        ' For P < 0, T_D receives the negative value as given, and h_Tp cannot take its D branch,
        ' because that branch requires p > 0.
        Dim Tb As Double = T_D(Refr, P)
        ' This is a linear mix by q, with both ends taken at the D saturation temperature for P.
        ' For example, q = 0.25 with h_Tp 400 and h_B 200 gives 0.25·400 + 0.75·200 = 250. For P >
        ' 0, h_Tp at T = T_D lands on its D branch, so q = 1 gives the D enthalpy and q = 0 the B
        ' enthalpy at that same temperature.
        Return q * h_Tp(Refr, Tb, P) + (1 - q) * h_B(Refr, Tb)
    End Function

    ''' <summary>
    ''' The result is negative when the outlet enthalpy is higher. For example, m = 7200 with H
    ''' going from 250000 up to 450000 gives −400.
    ''' </summary>
    Public Function CalcHeatReclaim(ByRef p_in As WorkingPoint, ByRef p_out As WorkingPoint) As Double
        ' This is the inlet mass flow times the enthalpy drop from p_in to p_out, divided by 3600
        ' and then by 1000. For example, m = 7200 with H going from 450000 down to 250000 gives
        ' 7200·200000/3600/1000 = 400. The result is positive when the outlet enthalpy is lower.
        ' Only p_in.m is used, and neither point is changed despite ByRef.
        Return p_in.m * (p_in.H - p_out.H) / 3600 / 1000
    End Function

    ''' <summary>
    ''' Provides the three usual constructors so a message and an inner exception can be carried.
    ''' </summary>
    Public Class WrongInputException
        Inherits Exception

        ''' <summary>
        ''' Leaves the message to the default of the Exception base class.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)

        End Sub
        ''' <summary>
        ''' Keeps inner available through InnerException, so the original failure stays attached
        ''' when this exception is thrown in its place.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)

        End Sub

    End Class

End Module
