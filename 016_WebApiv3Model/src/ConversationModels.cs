/*
 * Data shapes for a customer-service conversation feature: request bodies for creating, messaging,
 * assigning, closing and evaluating a conversation; response bodies for a new conversation, queue
 * position, messages, evaluations and uploads; a status enum; and a stored-file record. The types
 * hold data only and never call each other, and conversationId links them as a string.
 */
using System;

namespace WebApi.v3.Model;

public class CreateConversationRequest
{
    /// <summary>
    /// The fields of this create request default to empty strings, whereas the other request types
    /// leave theirs null until they are set.
    /// </summary>
    public string customerAccount { get; set; } = string.Empty;
    public string initialMessage { get; set; } = string.Empty;
    public string serviceAgentAccount { get; set; } = string.Empty;
    public string businessType { get; set; } = string.Empty;
}

public class SendMessageRequest
{
    public string senderAccount { get; set; }
    public string content { get; set; }
}

public class AssignConversationRequest
{
    public string serviceAgentAccount { get; set; }
}

public class CloseConversationRequest
{
    public string operatorAccount { get; set; }
}

public class EvaluateConversationRequest
{
    public string customerAccount { get; set; }
    /// <summary>
    /// No range is enforced on score here, so any int is accepted, including zero or a negative
    /// value.
    /// </summary>
    public int score { get; set; }
    public string comment { get; set; }
}

public enum ConversationStatus
{
    /// <summary>
    /// The members take implicit values 0 to 5 in declaration order. Inserting a new member
    /// anywhere but the end would renumber every member after it.
    /// </summary>
    Queued,
    Active,
    WaitingEvaluation,
    Archived,
    Expired,
    ClosingConfirmation
}

public class CreateConversationResponse
{
    public string conversationId { get; set; } = string.Empty;
    public string customerAccount { get; set; }
    public string serviceAgentAccount { get; set; }
    public ConversationStatus status { get; set; } = ConversationStatus.Queued;
    public DateTimeOffset createdAtUtc { get; set; }
    /// <summary>
    /// Computed on each read and never stored: it is always one hour after createdAtUtc, so
    /// 09:30+00:00 gives 10:30+00:00. It has no setter, so it cannot be assigned directly.
    /// </summary>
    public DateTimeOffset expiresAtUtc => createdAtUtc.AddHours(1);
}

public class QueuePositionResponse
{
    public int positionAhead { get; set; }
}

public class ConversationMessageResponse
{
    public string messageId { get; set; } = string.Empty;
    public string conversationId { get; set; } = string.Empty;
    public string senderAccount { get; set; } = string.Empty;
    public string content { get; set; } = string.Empty;
    public DateTimeOffset createdAtUtc { get; set; }
}

public class ConversationEvaluationResponse
{
    public string conversationId { get; set; } = string.Empty;
    public string customerAccount { get; set; } = string.Empty;
    public string serviceAgentAccount { get; set; } = string.Empty;
    public int score { get; set; }
    public string comment { get; set; } = string.Empty;
    public DateTimeOffset evaluatedAtUtc { get; set; }
}

public class UploadFileResponse
{
    public string fileId { get; set; } = string.Empty;
    public string conversationId { get; set; } = string.Empty;
    public string fileName { get; set; } = string.Empty;
    public string contentType { get; set; } = string.Empty;
    public long fileSize { get; set; }
    public string downloadUrl { get; set; } = string.Empty;
    public DateTimeOffset uploadedAtUtc { get; set; }
}

public class ConversationFileInfo
{
    public string fileId { get; set; } = string.Empty;
    public string conversationId { get; set; } = string.Empty;
    /// <summary>
    /// Unlike UploadFileResponse, this record keeps the stored file name, filePath and
    /// uploaderAccount alongside the original name.
    /// </summary>
    public string originalFileName { get; set; } = string.Empty;
    public string storedFileName { get; set; } = string.Empty;
    public string filePath { get; set; } = string.Empty;
    public string contentType { get; set; } = string.Empty;
    public long fileSize { get; set; }
    public DateTimeOffset uploadedAtUtc { get; set; }
    public string uploaderAccount { get; set; } = string.Empty;
}
