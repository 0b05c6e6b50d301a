' Copies the turbulence settings stored in the model onto EMod.TurbVars, one field at a time,
' overwriting the values those fields held before.
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Module GlbXML

    Public Sub LoadTurbParamsFromDB(ByVal dbMod As DBModel)
        ' The fields are copied as they are, with no range or consistency checks, so values such
        ' as relaxation factors, error limits and Max_Iterations reach TurbVars exactly as stored.
        Dim dbTurbPrms As DBModel.DBTurbParams = dbMod.turbParams
        EMod.TurbVars.Amu = dbTurbPrms.Amu
        EMod.TurbVars.Buoyancy = dbTurbPrms.Buoyancy
        EMod.TurbVars.C1 = dbTurbPrms.C1
        EMod.TurbVars.C2 = dbTurbPrms.C2
        EMod.TurbVars.C3 = dbTurbPrms.C3
        EMod.TurbVars.Cmu = dbTurbPrms.Cmu
        EMod.TurbVars.E_Relax = dbTurbPrms.E_Relax
        EMod.TurbVars.Eps_Error = dbTurbPrms.Eps_Error
        EMod.TurbVars.Inlet_Boundary = dbTurbPrms.Inlet_Boundary
        EMod.TurbVars.Inlet_Hydraulic_Diameter = dbTurbPrms.Inlet_Hydraulic_Diameter
        EMod.TurbVars.Inlet_Intensity = dbTurbPrms.Inlet_Intensity
        EMod.TurbVars.K_Error = dbTurbPrms.K_Error
        EMod.TurbVars.K_Relax = dbTurbPrms.K_Relax
        EMod.TurbVars.Kappa = dbTurbPrms.Kappa
        EMod.TurbVars.Max_Iterations = dbTurbPrms.Max_Iterations
        EMod.TurbVars.Mu_T_Error = dbTurbPrms.Mu_T_Error
        EMod.TurbVars.P_and_Tl = dbTurbPrms.P_and_Tl
        EMod.TurbVars.Reynolds_Critical = dbTurbPrms.Reynolds_Critical
        EMod.TurbVars.Sigma_Epsilon = dbTurbPrms.Sigma_Epsilon
        EMod.TurbVars.Sigma_K = dbTurbPrms.Sigma_K
        EMod.TurbVars.Type = dbTurbPrms.Type
        EMod.TurbVars.Viscosity_Ratio = dbTurbPrms.Viscosity_Ratio

    End Sub
End Module
