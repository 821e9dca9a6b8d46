// Part of the CAM host stand-in: the CAD files read with a document are joined to its solids, as
// the host keeps them: each solid a CAD file names knows that file, and a CAD feature's faces are
// the faces of the file's solids that have those tags (the same objects, so picking them in
// the document or through the feature is one pick).
using System.Linq;

namespace CamHost
{
    internal static class CadFileLinks
    {
        public static void Join(HostDocument d)
        {
            foreach (HostCadFile f in d.HostCadFiles)
                Join(d, f);
        }

        private static void Join(HostDocument d, HostCadFile file)
        {
            foreach (var id in file.SolidIdList)
                foreach (HostSolid s in d.HostSolids)
                    if (s.Key == id.ToString(System.Globalization.CultureInfo.InvariantCulture))
                        s.CadFile = file;
            var solids = d.HostSolids.Cast<HostSolid>().Where(s => s.CadFile == file || file.SolidIdList.Count == 0).ToArray();
            foreach (HostCadFeature f in file.HostCadFeatures)
                Join(solids, f);
            foreach (HostCadFile f in file.HostCadFiles)
                Join(d, f);
        }

        private static void Join(HostSolid[] solids, HostCadFeature feature)
        {
            var faces = feature.HostFaces.ToArray();
            feature.HostFaces.RemoveAll();
            foreach (var face in faces)
                feature.HostFaces.AddItem(solids.SelectMany(s => s.Entities)
                    .OfType<EspritSolids.SolidFace>().FirstOrDefault(e => e.Tag == face.Tag) ?? face);
            foreach (HostCadFeature f in feature.HostCadFeatures)
                Join(solids, f);
        }
    }
}
