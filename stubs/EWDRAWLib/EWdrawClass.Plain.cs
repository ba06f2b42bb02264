// Stand-in for the EWDRAW CAD ActiveX control's type library (EWDRAWLib), which can't be had here.
// The members of _DAdraw that no job of the programs reaches (3-D solids, sub-faces, materials,
// textures, lights, ray tracing): accepted, with the plainest body.
namespace EWDRAWLib
{
    public partial class EWdrawClass
    {
        public bool DeactivateEnt(int ent) { return false; }
        public bool ActivateEnt(int ent) { return false; }
        public bool IsDisplayed(int ent) { return false; }
        public bool IsHaveTexture(int ent) { return false; }
        public string GetEntTexture(int ent) { return ""; }
        public void DisableRectSelect(bool isDisable) { }
        public void SetScrRadOfOsnap(int rad) { }
        public int GetMouseBoxFace(double minX, double minY, double minZ, double maxX, double maxY, double maxZ) { return 0; }
        public void EnableExpDxfOnlyWire(bool isOn) { }
        public bool GetPlankLWAT(int ent, ref double length, ref double width, ref double area, ref double thickness) { return false; }
        public string GetEntMaterial(int ent) { return ""; }
        public void Get2DArcPtByTwoPtAndRad(double x1, double y1, double x2, double y2, double rad, bool isclockwise, ref double mx, ref double my) { }
        public void SetGridOrgColor(bool isOn, double r1, double g1, double b1, double r2, double g2, double b2) { }
        public bool ChangeTextureFile(int ent, string filename) { return false; }
        public int GetEntSubFaces(int ent) { return 0; }
        public int GetEdgesSizeOfSubFace(int fInx) { return 0; }
        public bool GetEdgesOfSubFace(int fInx, int eInx, ref double spX, ref double spY, ref double spZ, ref double midX, ref double midY, ref double midZ, ref double epX, ref double epY, ref double epZ, ref int enttype) { return false; }
        public int GetPtsSizeOfSubFace(int fInx) { return 0; }
        public bool GetPtsOfSubFace(int fInx, int pInx, ref double x, ref double y, ref double z) { return false; }
        public int GetNormalizeSizeOfSubFace(int fInx) { return 0; }
        public bool GetNormalizeOfSubFace(int fInx, int nInx, ref double x, ref double y, ref double z) { return false; }
        public int GetUVSizeOfSubFace(int fInx) { return 0; }
        public bool GetUVOfSubFace(int fInx, int uvInx, ref double u, ref double v) { return false; }
        public int GetTriSizeOfSubFace(int fInx) { return 0; }
        public bool GetTriOfSubFace(int fInx, int tInx, ref int index1, ref int index2, ref int index3) { return false; }
        public void LockMouseWheel(bool isOn) { }
        public int GetEdgeDividePtsOfSubFace(int fInx, int eInx, int divNum) { return 0; }
        public void ClearSubFaceBuffer() { }
        public void SetTriedronPosition(int posType) { }
        public int GetOutLineOfFaceByDir(int ent, object dir) { return 0; }
        public bool GetOutLineSegmentOfFace(int index, ref double spX, ref double spY, ref double spZ, ref double epX, ref double epY, ref double epZ, ref double vx, ref double vy, ref double vz, ref bool isArc) { return false; }
        public void MovePoint(double x, double y, double z, double sX, double sY, double sz, double ex, double ey, double ez, ref double ox, ref double oy, ref double oz) { }
        public void RightButtonOrbit(bool isOn) { }
        public void Enable3DSolidDrag(bool isOn) { }
        public int CopyEdgesFrom3DSolid() { return 0; }
        public int GetCopyEdgeIDBuffer(int index) { return 0; }
        public bool IsFacePlanar(int ent) { return false; }
        public void AboutBox() { }
        public void SetTexFaceOfSolid(string file, double uorigin, double vorigin, double urepeat, double vrepeat, double scaleU, double scaleV, double transparency) { }
        public void ToDrawTexFaceOfSolid() { }
        public bool SetTexLibPath(string path) { return false; }
        public void RemoveAllTex() { }
        public void SetTextureAngle(double ang) { }
        public void SetDimAZIN(int type) { }
        public void LockDelKey(bool islockdel) { }
        public void SetEntMaterial(int ent, string material) { }
        public void SaveMaterialLib(string libname) { }
        public bool LoadMaterialLib(string libnam) { return false; }
        public bool AddMaterial(string material) { return false; }
        public bool DeleteMaterial(string material) { return false; }
        public bool SetDiffuseOfMaterial(string material, double diffuseCoef, short r, short g, short b, bool isOn) { return false; }
        public bool SetAmbientOfMaterial(string material, double ambientCoef, short r, short g, short b, bool isOn) { return false; }
        public bool SetSpecularOfMaterial(string material, double specularCoef, short r, short g, short b, bool isOn) { return false; }
        public bool SetEmissiveOfMaterial(string material, double emissiveCoef, short r, short g, short b, bool isOn) { return false; }
        public bool SetShininessOfMaterial(string material, double shininessCoef) { return false; }
        public bool SetEnvReflexionOfMaterial(string material, double envreflexionCoef) { return false; }
        public bool GetDiffuseOfMaterial(string material, ref double diffuseCoef, ref short r, ref short g, ref short b, ref bool isOn) { return false; }
        public bool GetAmbientOfMaterial(string material, ref double ambientCoef, ref short r, ref short g, ref short b, ref bool isOn) { return false; }
        public bool GetSpecularOfMaterial(string material, ref double specularCoef, ref short r, ref short g, ref short b, ref bool isOn) { return false; }
        public bool GetEmissiveOfMaterial(string material, ref double emissiveCoef, ref short r, ref short g, ref short b, ref bool isOn) { return false; }
        public bool GetShininessOfMaterial(string material, ref double shininessCoef) { return false; }
        public bool GetEnvReflexionOfMaterial(string material, ref double envreflexionCoef) { return false; }
        public bool SetMaterialType(string material, short type) { return false; }
        public bool GetMaterialType(string material, ref short type) { return false; }
        public bool AddDirectionalLight(string name, short r, short g, short b, object dir) { return false; }
        public bool SetLightOn(string name, bool isOn) { return false; }
        public bool DeleteLight(string name) { return false; }
        public bool AddPositionalLight(string name, short r, short g, short b, object pos, double fact1, double fact2) { return false; }
        public bool AddSpotLight(string name, short r, short g, short b, object pos, object dir, double ang, double fact1, double fact2, double cn) { return false; }
        public bool SetLightPosition(string name, object pos) { return false; }
        public bool SetLightDirection(string name, object dir) { return false; }
        public bool EnableRayTrace(bool isOn) { return false; }
        public bool SetLightColor(string name, short r, short g, short b) { return false; }
        public void ForceLineColorOnFace(short color) { }
        public bool SetRayTraceDepth(int depth) { return false; }
        public bool CopyMaterial(string destination, string source) { return false; }
        public bool DeleteBlockDefine(string name) { return false; }
        public void SetKeepTex(short type) { }
        public bool SaveBMPWithRatio(string file, int width, short cIndex) { return false; }
    }
}
