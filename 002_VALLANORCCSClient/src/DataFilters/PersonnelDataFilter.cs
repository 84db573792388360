namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Personnel linked to a provider or service, optionally one person.
    /// </summary>
    public class PersonnelDataFilter : DataFilter
    {
        [DataFilter("personID")]
        public string PersonId { get; set; }

        public PersonnelDataFilter WithPersonId(string personId)
        {
            PersonId = personId;
            return this;
        }
    }
}
