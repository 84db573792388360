/*
 * These tests check EntityJsonConvert's read and write rules directly, with no HTTP involved. The
 * server's loose formats are read into typed entities: dates given as dates or timestamps, numbers
 * as text or numbers, Y/N flags, and lists either wrapped in "results" or plain. The tests also
 * check what serialising writes back, including read-only and write-only members.
 */
using System;
using System.Linq;
using Newtonsoft.Json.Linq;
using VALLANOR.CCS.Client.Entities.Entitlements;
using VALLANOR.CCS.Client.Entities.Enrolments;
using VALLANOR.CCS.Client.Entities.Messages;
using VALLANOR.CCS.Client.Entities.Payments;
using VALLANOR.CCS.Client.Entities.ReturnFeeReduction;
using VALLANOR.CCS.Client.Entities.SessionReports;
using Xunit;

namespace VALLANOR.CCS.Client.Tests
{
    public class ConverterTests
    {
        [Fact]
        public void Dates_AreReadFromDatesOrTimestampsAndWrittenAsDates()
        {
            // The end date is a full timestamp and the 204C date is an empty string.
            var report = EntityJsonConvert.Deserialize<SessionReport>(
                "{\"d\":{\"sessionReportStartDate\":\"2024-03-04\",\"sessionReportEndDate\":\"2024-03-10T00:00:00\",\"responseDueDate204C\":\"\"}}");

            Assert.Equal(new DateTime(2024, 3, 4), report.SessionReportStartDate);
            Assert.Equal(new DateTime(2024, 3, 10), report.SessionReportEndDate);
            // An empty string read for a date becomes null.
            Assert.Null(report.ResponseDueDate204C);
            // The date is written back without its time part.
            Assert.Equal("2024-03-04", (string)JObject.Parse(EntityJsonConvert.Serialize(report))["sessionReportStartDate"]);
        }

        [Fact]
        public void Numbers_AreReadFromTextOrNumbersAndAmountsSentAsTextWhenAsked()
        {
            // The three amounts arrive as text, as a number and as null.
            var payment = EntityJsonConvert.Deserialize<Payment>(
                "{\"d\":{\"totalAmount\":\"1234.56\",\"Items\":{\"results\":[{\"amount\":12.5},{\"amount\":null}]}}}");

            Assert.Equal(1234.56m, payment.TotalAmount);
            // A null amount is read as 0.
            Assert.Equal(new[] { 12.5m, 0m }, payment.Items.Select(i => i.Amount));
            // totalAmount is written as a JSON number, while the fee reduction amount below is
            // written as text with two decimals, so 60 becomes "60.00".
            Assert.Equal(JTokenType.Float, JObject.Parse(EntityJsonConvert.Serialize(payment))["totalAmount"].Type);
            var reduction = JObject.Parse(EntityJsonConvert.Serialize(new ReturnFeeReduction { TotalFeeReductionAmount = 60m }));
            Assert.Equal("60.00", (string)reduction["totalFeeReductionAmountForWeek"]);
        }

        [Fact]
        public void Booleans_AreReadFromYesNoFlags()
        {
            // ParseCollection reads the entities from d.results.
            var entitlements = EntityJsonConvert.ParseCollection<Entitlement>(
                "{\"d\":{\"results\":[{\"preschoolExemption\":\"Y\"},{\"preschoolExemption\":\"N\"},{\"preschoolExemption\":true},{\"preschoolExemption\":\"\"}]}}");

            // "Y" and true read as true; "N" and "" read as false.
            Assert.Equal(new[] { true, false, true, false }, entitlements.Select(e => e.PreschoolExemption));
        }

        [Fact]
        public void Lists_AreReadWrappedOrPlainAndMissingOnesAreEmpty()
        {
            // The first report nests wrapped lists two levels deep. The second gives a plain array
            // and a null Statuses.
            var reports = EntityJsonConvert.ParseCollection<SessionReport>(
                "{\"d\":{\"results\":[" +
                "{\"SessionOfCares\":{\"results\":[{\"date\":\"2024-03-04\",\"startTime\":\"08:00:00\",\"Attendances\":{\"results\":[{\"timeIn\":\"08:05:00\"}]}}]}}," +
                "{\"SessionOfCares\":[{\"date\":\"2024-03-05\"}],\"Statuses\":null}]}}");

            Assert.Equal(new TimeSpan(8, 5, 0), reports[0].SessionOfCares.Single().Attendances.Single().TimeIn);
            Assert.Equal(new DateTime(2024, 3, 5), reports[1].SessionOfCares.Single().Date);
            // A null list is read as an empty list, not as null.
            Assert.Empty(reports[1].Statuses);
            // Lists are written back as plain arrays, without the "results" wrapper.
            Assert.Equal(JTokenType.Array, JObject.Parse(EntityJsonConvert.Serialize(reports[0]))["SessionOfCares"].Type);
        }

        [Fact]
        public void ErrorCodes_AreFlattenedToText()
        {
            // The codes mix an object with a code, an object with only a message, and a bare
            // string.
            var notification = EntityJsonConvert.Deserialize<Notification>(
                "{\"d\":{\"ErrorCodes\":{\"results\":[{\"code\":\"SR001\",\"message\":\"x\"},{\"message\":\"No code\"},\"SR003\"]}}}");

            // The code is used where there is one, the message otherwise, and a bare string is
            // taken as it is.
            Assert.Equal(new[] { "SR001", "No code", "SR003" }, notification.ErrorCodes);
        }

        [Fact]
        public void EmptyText_IsReadAndSentAsNull()
        {
            var enrolment = EntityJsonConvert.Deserialize<Enrolment>("{\"d\":{\"enrolmentID\":\"\",\"childCRN\":\"555\"}}");
            // An empty ID is read as null, and an empty ChildCrn set afterwards is written as a
            // JSON null member, not left out.
            enrolment.ChildCrn = "";

            Assert.Null(enrolment.EnrolmentId);
            Assert.Equal(JTokenType.Null, JObject.Parse(EntityJsonConvert.Serialize(enrolment))["childCRN"].Type);
        }

        [Fact]
        public void PropertyBehaviours_ReadOnlyIsNotSentAndWriteOnlyNotRead()
        {
            // feeReductionAmount is read-only and action is write-only.
            var report = EntityJsonConvert.Deserialize<SessionReport>(
                "{\"d\":{\"feeReductionAmount\":\"5.00\",\"action\":\"VARY\"}}");
            report.Action = "INIT";

            var sent = JObject.Parse(EntityJsonConvert.Serialize(report));

            Assert.Equal(5m, report.FeeReductionAmount);
            Assert.Null(sent["feeReductionAmount"]);
            Assert.Equal("INIT", (string)sent["action"]);
            // An incoming action is ignored, so the value set locally is the only one that is ever
            // sent.
            Assert.Null(EntityJsonConvert.Deserialize<SessionReport>("{\"d\":{\"action\":\"VARY\"}}").Action);
        }

        [Fact]
        public void Base64_IsReadAsBytes()
        {
            // The base64 text is read into its decoded bytes, which the test compares with the
            // bytes listed.
            var attachment = EntityJsonConvert.Deserialize<CorrespondenceAttachment>("{\"d\":{\"attachmentContent\":\"JVBERi0=\"}}");

            Assert.Equal(new byte[] { 0x25, 0x50, 0x44, 0x46, 0x2D }, attachment.AttachmentContent);
        }
    }
}
