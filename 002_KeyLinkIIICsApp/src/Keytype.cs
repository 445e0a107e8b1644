using System.Collections.Generic;

namespace KeyLinkIIICsApp {
    /// <summary>
    /// A key type from keycodes.xml and the families listed under it.
    /// </summary>
    public class Keytype {
        private string m_sName = "";
        public string sName {
            get {
                return m_sName;
            }
            set {
                m_sName = value;
            }
        }
        private List<Family> m_families = new List<Family>();
        public List<Family> families {
            get {
                return m_families;
            }
        }
        /// <summary>
        /// Sets the family's back-link first, so it always points at the type whose list holds it.
        /// </summary>
        public void addFamily(Family family) {
            family.keytype = this;
            m_families.Add(family);
        }
        /// <summary>
        /// A type named "T" with families "A" and "B" gives "T (A, B)". With no families the header
        /// is the name alone.
        /// </summary>
        public string getHeader() {
            string sRetValue = m_sName;
            string sPrefix = " (";
            foreach (Family family in m_families) {
                sRetValue += sPrefix + family.sName;
                sPrefix = ", ";
            }
            return m_families.Count > 0 ? sRetValue + ")" : sRetValue;
        }
    }
}
